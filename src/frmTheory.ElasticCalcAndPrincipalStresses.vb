' Calculates elastic contact quantities for an indenter and the stress measures used to plot the
' field beneath it. On load, the form is filled from the shared Test record. Its saved position is
' restored from Setup.WindowTheory, which the closing handler writes back. The Elastic button
' copies the edited textbox values back into Test, builds a composite modulus, and calls
' CalculateDisplacements for surface displacements. It then derives contact radius and mean
' pressure and shows them, and repeats the displacement calls with the hardness for the plastic
' results. The public functions turn r, z and hoop stresses into principal stresses, angles and
' yield measures, while RadialStress evaluates the radial stress for each indenter shape and calls
' HoopStress and NormalStress.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Partial Friend Class frmTheory
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Test is written first because CompositeModulus is fed from these Test fields and other
	''' routines read them later.
	''' </summary>
	Private Sub cmdElastic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdElastic.Click
		Dim Depth, a As Single
		Dim D As Single
		
		' Val returns 0 for text it cannot parse, so a blank field becomes zero rather than
		' raising an error.
		Test.SpecimenElasticModulus = Val(txtSpecimenElasticModulus.Text)
		Test.SpecimenHardness = Val(txtSpecimenHardness.Text)
		Test.Indenter_Eta = Val(txtIndenterEta.Text)
		Test.SpecimenPoissonsRatio = Val(txtSpecimenPoissonsRatio.Text)
		Test.IndenterModulus = Val(txtIndenterModulus.Text)
		Test.IndenterPoissonsRatio = Val(txtIndenterPoissonsRatio.Text)
		Test.Indenter_Eta = Val(txtIndenterEta.Text)
		Test.Indenter_B = Val(txtIndenterB.Text)
		Test.Indenter_n = Val(txtIndentern.Text)
		
		Dim Load As Single
		Load = Val(txtLoad.Text)
		
		Dim EModulus As Single
		EModulus = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
		
		Dim MeanStress As Single
		Dim Uz_Elastic As Single
		
		'calculate D and uz at the origin (r=0, z=0) assuming the elastic constants of the speciemn
		
		Dim SpecimenElasticConstant As Single
		
		' Plane-strain constant E/(1-ν²): for E = 70e9 and ν = 0.3 this gives 70e9/0.91 ≈ 76.9e9.
		SpecimenElasticConstant = Test.SpecimenElasticModulus / (1 - Test.SpecimenPoissonsRatio ^ 2)
		
		' The first call uses the specimen constant and fills Uz_Elastic; the second uses the
		' composite modulus and fills D. Both are at r = 0, z = 0, with 0 as the seventh argument,
		' where the later pair passes the hardness.
		Call CalculateDisplacements(cmbIndenterType.Text, Val(txtIndenterAngle.Text), Val(txtIndenterEta.Text), 0, 0, SpecimenElasticConstant, 0, Load, 0, Uz_Elastic)
		Call CalculateDisplacements(cmbIndenterType.Text, Val(txtIndenterAngle.Text), Val(txtIndenterEta.Text), 0, 0, EModulus, 0, Load, 0, D)
		
		If cmbIndenterType.Text = "Power" Then
			If Not Test.Indenter_n = 0 Then
				Dim D2 As Single
				' The power-law radius comes from the displacement: with n = 1, Eta = 0.75, |D| =
				' 1e-6 and B = 1, D2 = 0.375e-6 and a = 0.625e-6. The n = 0 test keeps 1/n from
				' being evaluated.
				D2 = Test.Indenter_Eta / (1 + 1 / Test.Indenter_n) * Abs(D)
				a = ((Abs(D) - D2) / Test.Indenter_B) ^ (1 / Test.Indenter_n)
			Else
				a = 0
			End If
		Else
			' All other shapes take the radius from CalculatedContactRadius using the composite
			' modulus.
			a = CalculatedContactRadius(cmbIndenterType.Text, Val(txtIndenterAngle.Text), Load, EModulus)
		End If
		
		
		' A zero radius reports zero pressure; otherwise Load = 10 and a = 1e-3 give 10/(π·1e-6) ≈
		' 3.18e6.
		If Not a = 0 Then
			MeanStress = (Load / (System.Math.PI * a ^ 2))
		Else
			MeanStress = 0
		End If
		
		
		txtEstar.Text = VB6.Format((EModulus), "Scientific")
		txta.Text = VB6.Format((a), "Scientific")
		txtpm.Text = VB6.Format((MeanStress), "Scientific")
		txtD.Text = VB6.Format((D), "Scientific")
		txtuz.Text = VB6.Format((Uz_Elastic), "Scientific")
		
		'peak pressure
		
		Call CalculateDisplacements(cmbIndenterType.Text, Val(txtIndenterAngle.Text), Val(txtIndenterEta.Text), 0, 0, SpecimenElasticConstant, Test.SpecimenHardness, Load, 0, Uz_Elastic)
		Call CalculateDisplacements(cmbIndenterType.Text, Val(txtIndenterAngle.Text), Val(txtIndenterEta.Text), 0, 0, EModulus, Test.SpecimenHardness, Load, 0, D)
		
		' Plastic radius applies only when the elastic mean pressure reaches a positive hardness:
		' Load = 10, H = 1e9 gives sqrt(10/1e9/π) ≈ 5.64e-5. The division sits inside the branch,
		' so zero hardness never reaches it.
		If Test.SpecimenHardness > 0 And MeanStress >= Test.SpecimenHardness Then
			txtPlastica.Text = VB6.Format(Sqrt(Load / Test.SpecimenHardness / System.Math.PI), "Scientific")
			lblPlasticpm.Text = txtSpecimenHardness.Text
		Else
			txtPlastica.Text = ""
			lblPlasticpm.Text = ""
		End If
		
		txtPlasticD.Text = VB6.Format((D), "Scientific")
		txtPlasticuz.Text = VB6.Format((Uz_Elastic), "Scientific")
	End Sub 'cmdElastic
	
	''' <summary>
	''' With Resume Next in the handler, any failing step is skipped and the next statement runs, so
	''' a bad saved setting does not stop the form from opening. IsInitializing stays True until
	''' setup ends.
	''' </summary>
	Private Sub frmTheory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrorHandler
		
		IsInitializing = True
		
		Dim u As Single
		Dim l As Single
		
		Call InstrumentTimer("Disabled")
		
		cmbCalculationType.Items.Add("Contours")
		cmbCalculationType.Items.Add("Trajectories")
		cmbCalculationType.Items.Add("Displacements")
		
		cmbCalculationType.Text = "Contours" 'default setting
		txtra.Text = "4"
		txtza.Text = "-4"
		txtDelta.Text = "20"
		txtTheta.Text = "0"
		txtWeightingFactor.Text = "0"
		
		txtIndenterLoad.Text = Test.AcquisitionMaximum
		txtLoad.Text = Test.AcquisitionMaximum
		
		'cmbIndenterType
		cmbIndenterType.Items.Add("Sphere")
		cmbIndenterType.Items.Add("Cone")
		cmbIndenterType.Items.Add("Punch")
		cmbIndenterType.Items.Add("Point")
		cmbIndenterType.Items.Add("Power")
		
		
		'-- change the type of indenter if it is Berkovich, Vickers, Cube, or Knoop
		If Test.IndenterType = "Berkovich" Or Test.IndenterType = "Vickers" Or Test.IndenterType = "Knoop" Or Test.IndenterType = "Cube" Then
			cmbIndenterType.Text = "Cone"
			txtIndenterAngle.Text = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)
		Else
			cmbIndenterType.Text = Test.IndenterType
			txtIndenterAngle.Text = Test.IndenterAngle
		End If
		txtSpecimenElasticModulus.Text = Test.SpecimenElasticModulus
		txtSpecimenPoissonsRatio.Text = Test.SpecimenPoissonsRatio
		txtIndenterModulus.Text = Test.IndenterModulus
		txtSpecimenHardness.Text = Test.SpecimenHardness
		txtIndenterPoissonsRatio.Text = Test.IndenterPoissonsRatio
		txtIndenterEta.Text = Test.Indenter_Eta
		
		txtPowerLawIndex.Text = Test.Analysis_UnloadIndex
		
		
		
		' A missing B defaults to 1/tan of the displayed angle in degrees; for 70.3° the tangent
		' is about 2.79, giving B ≈ 0.358. For pyramids this uses the converted cone angle from
		' the textbox.
		If Test.Indenter_B = 0 And Not Test.IndenterAngle = 0 Then
			Test.Indenter_B = 1 / Tan(Val(txtIndenterAngle.Text) * 2 * System.Math.PI / 360)
		End If
		
		' n defaults to 1 so the power-law exponent 1/n in cmdElastic_Click stays defined.
		If Test.Indenter_n = 0 Then
			Test.Indenter_n = 1
		End If
		
		txtIndenterB.Text = VB6.Format(Test.Indenter_B, "##0.0000")
		txtIndentern.Text = VB6.Format(Test.Indenter_n, "###0.0000")
		
		fraFilm.Visible = False
		SSTab1.SelectedIndex = 0
		
		' The saved position is "left:top", split on the colon into fields 1 and 2.
		u = Val(ReadRecord(Setup.WindowTheory, 1, ":"))
		l = Val(ReadRecord(Setup.WindowTheory, 2, ":"))
		
		
		' And binds tighter than Or, so the first clause means both values are zero. Any
		' out-of-range value centres the form instead.
		If u = 0 And l = 0 Or u <  - Me.Width Or u > Screen.PrimaryScreen.Bounds.Width Or l > Screen.PrimaryScreen.Bounds.Height * 0.9 Or l < 0 Then
			Me.Left = Screen.PrimaryScreen.Bounds.Width - Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2
			Me.Top = Screen.PrimaryScreen.Bounds.Height - Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
		Else
			Me.Left = u
			Me.Top = l
		End If
		
		cmdFracture.Enabled = False
		opts1Traj.Checked = True
		optText.Checked = True
		chkS1.Checked = True
		chkS2.Checked = True
		chkS3.Checked = True
		chktmax.Checked = True
		chkHydrostatic.Checked = True
		chkdr.Checked = True
		
		cmdStop.Enabled = False
		optSurfer.Enabled = False
		optGrapher.Enabled = False
		
		Call SetupPermissions()
		
		' The form is shown before IsInitializing is cleared, so handlers fired by showing it
		' still see initialization in progress.
		Me.Show()
		cmdClose.Focus()
		
		IsInitializing = False
		Exit Sub
ErrorHandler: 
		Resume Next 'there are no matching winow settings
	End Sub
	
	
	Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click, imgClose.Click
		Me.Close()
	End Sub 'imgClose
	
	''' <summary>
	''' Saves the position in the same "left:top" form read on load, and undoes the disabled timer
	''' and the main-menu button state for this window.
	''' </summary>
	Private Sub frmTheory_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		Setup.WindowTheory = CStr(Me.Left) & ":" & CStr(Me.Top)
		frmInstrument.Visible = True
		frmMainMenu.cmdTheoretical.Enabled = True
		frmMainMenu.cmdTheoretical.Focus()
		Call InstrumentTimer("Enabled")
		eventArgs.Cancel = Cancel
	End Sub
	
	
	Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click
		Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0101")
	End Sub 'imgHelp
	
	''' <summary>
	''' Only sets the shared cancel flag; a running calculation has to poll it to stop.
	''' </summary>
	Private Sub cmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStop.Click
		gblProcessCancelled = True
	End Sub
	
	Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
		' Dividing by &H100000 maps the .NET left-button value to the VB6 value 1 tested below.
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim Ret As Integer
		If Button = VB6.MouseButtonConstants.LeftButton Then
			' Releasing capture and sending a caption hit to the form lets dragging the label move
			' the window like a title bar.
			ReleaseCapture()
			Ret = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If
	End Sub
	
	
	
	
	'Here the calculation of stress is made (stress tensor to be found)
	'stress tensor must be symbmetric, if this is not taken into account, stress tensor is not properly calculated
	
	
	Public Function PrincipalStress1(ByRef SigmaR As Single, ByRef SigmaZ As Single, ByRef ShearRZ As Single) As Single
		'stress in r direction
		
		PrincipalStress1 = (SigmaR + SigmaZ) / 2 + Sqrt(((SigmaR - SigmaZ) / 2) ^ 2 + ShearRZ ^ 2)

	End Function
	''' <summary>
	''' Mean minus the Mohr-circle radius; PrincipalStress1 adds it instead. For σr = 100, σz =
	''' -100, τ = 0 the results are -100 here and 100 there.
	''' </summary>
	Public Function PrincipalStress3(ByRef SigmaR As Single, ByRef SigmaZ As Single, ByRef ShearRZ As Single) As Single
		'stress ibn z direction
		
		PrincipalStress3 = (SigmaR + SigmaZ) / 2 - Sqrt(((SigmaR - SigmaZ) / 2) ^ 2 + ShearRZ ^ 2)

	End Function
	''' <summary>
	''' In the axisymmetric case the hoop stress is itself a principal stress.
	''' </summary>
	Public Function PrincipalStress2(ByRef SigmaTheta As Single) As Single
		
		PrincipalStress2 = SigmaTheta

	End Function
	''' <summary>
	''' Returns degrees. With no shear the angle is 0 or 90 by which normal stress is larger;
	''' otherwise the root is chosen by the sign of the shear. For σr = σz and τ = 50 the argument
	''' is 1, giving 45°, and τ = -50 gives -45°.
	''' </summary>
	Public Function StressAngle(ByRef SigmaR As Single, ByRef SigmaZ As Single, ByRef ShearRZ As Single) As Single
		
		If ShearRZ = 0 Then
			If SigmaR >= SigmaZ Then StressAngle = 0 Else StressAngle = 90
		ElseIf ShearRZ < 0 Then
			StressAngle = System.Math.Atan( - (SigmaR - SigmaZ) / (2 * ShearRZ) - Sqrt(((SigmaR - SigmaZ) / (2 * ShearRZ)) ^ 2 + 1)) * 360 / (2 * System.Math.PI)
		Else
			StressAngle = System.Math.Atan( - (SigmaR - SigmaZ) / (2 * ShearRZ) + Sqrt(((SigmaR - SigmaZ) / (2 * ShearRZ)) ^ 2 + 1)) * 360 / (2 * System.Math.PI)
		End If

	End Function
	''' <summary>
	''' Half the principal difference plus Weight times the mean stress; Weight = 0 leaves pure
	''' (σ1-σ3)/2.
	''' </summary>
	Public Function ShearMax(ByRef Sigma1 As Single, ByRef Sigma2 As Single, ByRef Sigma3 As Single, ByRef Weight As Single) As Single
		
		ShearMax = (Sigma1 + Sigma2 + Sigma3) / 3 * Weight + 0.5 * (Sigma1 - Sigma3)

	End Function
	''' <summary>
	''' Half the principal-direction angle plus 45°, in degrees; ShearAngle2 subtracts 45°. Equal
	''' normal stresses make the Single division give infinity, or NaN with zero shear, rather than
	''' raising an error.
	''' </summary>
	Public Function ShearAngle1(ByRef SigmaR As Single, ByRef SigmaZ As Single, ByRef ShearRZ As Single) As Single
		
		ShearAngle1 = (0.5 * System.Math.Atan(2 * ShearRZ / (SigmaR - SigmaZ)) + 0.5 * System.Math.PI / 2) * 360 / 2 / System.Math.PI

	End Function
	Public Function ShearAngle2(ByRef SigmaR As Single, ByRef SigmaZ As Single, ByRef ShearRZ As Single) As Single
		
		ShearAngle2 = (0.5 * System.Math.Atan(2 * ShearRZ / (SigmaR - SigmaZ)) - 0.5 * System.Math.PI / 2) * 360 / 2 / System.Math.PI

	End Function
	Public Function HydrostaticStress(ByRef Sigma1 As Single, ByRef Sigma2 As Single, ByRef Sigma3 As Single) As Single
		
		HydrostaticStress = (Sigma1 + Sigma2 + Sigma3) / 3

	End Function
	
	''' <summary>
	''' Largest absolute principal difference plus the weighted mean: for 100, 0, -100 that is 200.
	''' </summary>
	Public Function TrescaStress(ByRef Sigma1 As Single, ByRef Sigma2 As Single, ByRef Sigma3 As Single, ByRef Weight As Single) As Single
		
		TrescaStress = (Sigma1 + Sigma2 + Sigma3) / 3 * Weight + Maximum(Abs(Sigma1 - Sigma2), Maximum(Abs(Sigma2 - Sigma3), Abs(Sigma3 - Sigma1)))

	End Function
	
	''' <summary>
	''' For 100, 0, -100 the root is sqrt((10000 + 10000 + 40000)/2) ≈ 173.2.
	''' </summary>
	Public Function VonMisesStress(ByRef Sigma1 As Single, ByRef Sigma2 As Single, ByRef Sigma3 As Single, ByRef Weight As Single) As Single
		
		VonMisesStress = (Sigma1 + Sigma2 + Sigma3) / 3 * Weight + Sqrt(((Sigma1 - Sigma2) ^ 2 + (Sigma2 - Sigma3) ^ 2 + (Sigma3 - Sigma1) ^ 2) / 2)

	End Function
	
	''' <summary>
	''' Dividing by 9 instead of 2 scales the von Mises value by sqrt(2)/3: 100, 0, -100 gives about
	''' 81.6.
	''' </summary>
	Public Function OctahedralStress(ByRef Sigma1 As Single, ByRef Sigma2 As Single, ByRef Sigma3 As Single, ByRef Weight As Single) As Single
		
		OctahedralStress = (Sigma1 + Sigma2 + Sigma3) / 3 * Weight + Sqrt(((Sigma1 - Sigma2) ^ 2 + (Sigma2 - Sigma3) ^ 2 + (Sigma3 - Sigma1) ^ 2) / 9)

	End Function
	
	''' <summary>
	''' Normal stress on a plane rotated by SigmaAngle degrees; an angle of 0 returns σr and 90
	''' returns σz.
	''' </summary>
	Public Function SigmaQ(ByRef SigmaR As Single, ByRef SigmaZ As Single, ByRef ShearRZ As Single, ByRef SigmaAngle As Single) As Single
		
		SigmaQ = 0.5 * (SigmaR + SigmaZ) + 0.5 * (SigmaR - SigmaZ) * System.Math.Cos(2 * System.Math.PI / 180 * SigmaAngle) + ShearRZ * System.Math.Sin(2 * System.Math.PI / 180 * SigmaAngle)
		
	End Function
	
	''' <summary>
	''' At an angle of 0 this returns -ShearRZ.
	''' </summary>
	Public Function ShearQ(ByRef SigmaR As Single, ByRef SigmaZ As Single, ByRef ShearRZ As Single, ByRef SigmaAngle As Single) As Single
		
		ShearQ = 0.5 * (SigmaR - SigmaZ) * System.Math.Sin(2 * System.Math.PI / 180 * SigmaAngle) - ShearRZ * System.Math.Cos(2 * System.Math.PI / 180 * SigmaAngle)
		
	End Function
	
	''' <summary>
	''' An unmatched indenter type leaves the result at 0. Any runtime error jumps to the handler,
	''' which exits with whatever value was already assigned, or 0.
	''' </summary>
	Public Function RadialStress(ByRef IndenterType As String, ByRef rCoordinate As Single, ByRef ZCoordinate As Single, ByRef PoissonsRatio As Single, ByRef IndenterLoad As Single) As Single
		On Error GoTo ErrorHandler
		'Radial stress indirection
		
		Dim ContactRadius, M, F1, B, A, Sigma, Theta, Theta1, Theta2, NormandCentralforceorsurfaceforce, NormandCentralforce As Single
		
		'Convert coordinates (r,z) in the specimen into parametric space (x,y)
		Dim FlatPunchRadius As Single 'flat punch radius
		
		
		' This radius scales the coordinates in the Sphere branch only.
		FlatPunchRadius = 0.1
		
		Select Case IndenterType
			Case "Sphere" 'spherical punch (Timoshenko - theory of elasticity - page 407-409)
				
				' The larger root of a quadratic in the scaled coordinates: r = 2, z = 0 gives R²
				' = 0.04 and Sigma = 0.5·(0.03 + 0.03) = 0.03.
				Sigma = 0.5 * ((rCoordinate * FlatPunchRadius) ^ 2 + (ZCoordinate * FlatPunchRadius) ^ 2 - (FlatPunchRadius ^ 2) + Sqrt(((rCoordinate * FlatPunchRadius) ^ 2 + (ZCoordinate * FlatPunchRadius) ^ 2 - (FlatPunchRadius) ^ 2) ^ 2 + 4 * (FlatPunchRadius) ^ 2 * (ZCoordinate * FlatPunchRadius) ^ 2))
				RadialStress = (1.5 * ((1 - 2 * PoissonsRatio) * (1 / rCoordinate) ^ 2 * (1 - (ZCoordinate * FlatPunchRadius / Sqrt(Sigma)) ^ 3) / 3 + (ZCoordinate * FlatPunchRadius / Sqrt(Sigma)) ^ 3 * ((FlatPunchRadius) ^ 2 * Sigma / (Sigma ^ 2 + (FlatPunchRadius) ^ 2 * (ZCoordinate * FlatPunchRadius) ^ 2)) + ZCoordinate * FlatPunchRadius / Sqrt(Sigma) * (Sigma * ((1 - PoissonsRatio) / ((FlatPunchRadius) ^ 2 + Sigma)) + (1 + PoissonsRatio) * Sqrt(Sigma) / FlatPunchRadius * System.Math.Atan(FlatPunchRadius / Sqrt(Sigma)) - 2)))
				
			Case "Cone", "Power"
				
				' As z approaches 0 from above, atan(1/z) tends to π/2, so that value is used
				' instead of dividing by zero.
				If ZCoordinate = 0 Then
					Theta1 = System.Math.PI / 2
				Else
					Theta1 = System.Math.Atan(1 / ZCoordinate)
				End If
				' On r² + z² = 1 the denominator is zero and Atan of the infinite quotient gives
				' ±π/2.
				Theta2 = System.Math.Atan(2 * ZCoordinate / ((rCoordinate ^ 2 + ZCoordinate ^ 2) - 1))
				B = System.Math.Tan(Theta2)
				' The sign test puts Theta in [0, π/2): for r = z = 0.5, Theta2 = atan(-2) ≈
				' -1.107, so Theta = (π - 1.107)/2 ≈ 1.017.
				If B < 0 Then
					Theta = (System.Math.PI + Theta2) / 2
				Else
					Theta = Theta2 / 2
				End If
				' Fourth root of ((ρ² - 1)² + 4z²); for r = z = 0.5 this is 1.25^0.25 ≈ 1.057.
				M = ((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + 4 * ZCoordinate ^ 2) ^ (1 / 4)
				F1 = 1 / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2) - System.Math.Cos(Theta) / M
				
				A = 1 / rCoordinate * (Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2) - M * System.Math.Cos(Theta))
				B = 1 / rCoordinate * (Sqrt(1 + ZCoordinate ^ 2) * System.Math.Cos(Theta1 - Theta) / M - ZCoordinate / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))
				
				NormandCentralforceorsurfaceforce = 1 / 2 * System.Math.Log(((M ^ 2 + 2 * M * Sqrt(1 + ZCoordinate ^ 2) * System.Math.Cos(Theta1 - Theta) + (1 + ZCoordinate ^ 2)) / (ZCoordinate + Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2)) ^ 2))
				NormandCentralforce = 0.5 * (rCoordinate * NormandCentralforceorsurfaceforce + 1 / rCoordinate * (1 - M * System.Math.Sin(Theta)) - ZCoordinate * A)
				' The radial value is the logarithmic term minus the hoop and normal stresses at
				' the same point, so it depends on those two functions.
				RadialStress = -2 * (1 - PoissonsRatio ^ 2) / (1 - PoissonsRatio) * NormandCentralforceorsurfaceforce - HoopStress(IndenterType, rCoordinate, ZCoordinate, Test.SpecimenPoissonsRatio, IndenterLoad) - NormalStress(IndenterType, rCoordinate, ZCoordinate, Test.SpecimenPoissonsRatio, IndenterLoad)
				
				
			' Here Theta keeps the full angle and M holds the square root, so the halved angles
			' and Sqrt(M) below play the roles of the cone branch's Theta and M.
			Case "Punch" '16.04.02
				Theta1 = System.Math.Atan(1 / ZCoordinate)
				Theta2 = System.Math.Atan(2 * ZCoordinate * (1 / ((rCoordinate ^ 2 + ZCoordinate ^ 2) - 1)))
				
				B = System.Math.Tan(Theta2)
				If B < 0 Then
					Theta = System.Math.PI + Theta2
				Else
					Theta = Theta2
				End If
				
				M = Sqrt(((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + 4 * ZCoordinate ^ 2))
				NormandCentralforceorsurfaceforce = 1 / Sqrt(M) * System.Math.Sin(Theta / 2)
				NormandCentralforce = 1 / rCoordinate * (1 - Sqrt(M) * System.Math.Sin(Theta / 2))
				
				B = rCoordinate * (1 / M ^ 1.5) * System.Math.Sin(3 * Theta / 2)
				A = Sqrt(1 + ZCoordinate ^ 2) * (1 / M ^ 1.5) * System.Math.Sin(3 * Theta / 2 - Theta1)
				B = Sqrt(1 + ZCoordinate ^ 2) * (1 / rCoordinate) * (1 / Sqrt(M)) * System.Math.Sin(Theta1 - Theta / 2)
				RadialStress = -1 / 2 * (NormandCentralforceorsurfaceforce - ZCoordinate * A - (1 - 2 * PoissonsRatio) * (1 / rCoordinate) * NormandCentralforce + (ZCoordinate / rCoordinate) * B)
				
			Case "Point"
				'calculations of stresses and displacements
				RadialStress = IndenterLoad / (2 * System.Math.PI) * ((1 - 2 * PoissonsRatio) * (1 / rCoordinate ^ 2 - ZCoordinate / (rCoordinate ^ 2 * Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))) - 3 * rCoordinate ^ 2 * ZCoordinate / ((rCoordinate ^ 2 + ZCoordinate ^ 2) ^ 2.5))
				
		End Select
		Exit Function
ErrorHandler: 'divide by zero when denominator  = 0
	End Function
End Class
