' Fills one axis's record in the shared AxisParameters array with default motion values and shows
' that axis's stage letter on its lblaxis label. The single method branches on the record's
' StageController. Each branch assigns a stage letter from the index, speed and acceleration, a
' first and second kp/ki/kd/ILimit set, and mechanical constants. It then derives StepSize by
' passing Pitch, elc, GearBoxRatio and Quadrature to CalculateStepSize. The "X Axis" and "Y Axis"
' controller values configure the record as stage T and copy most values from the record that
' StageToAxis returns for X or Y, so that record must already hold its values. Some branches also
' read Setup.SoftwareApplication, Setup.CustomerNumber or the cmbStage text for the same index.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSetup
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Index selects both the AxisParameters element and the lblaxis and cmbStage controls, so it
	''' must be valid for all three. The method does not reassign Index, even though it is passed
	''' ByRef. Every value is written into the existing record through the With block, and nothing
	''' is returned.
	''' </summary>
	Private Sub SetDefaultMotionParameters(ByRef Index As Short)
		
		
		With AxisParameters(Index)
			' A StageController value that matches no Case leaves the whole record and the label
			' unchanged.
			Select Case .StageController
				Case "STP", "STE", "Z Axis", "T Axis"
					' Index 0 to 3 maps to X, Y, Z, T. Any other index keeps whatever Stage the
					' record already held, and that old letter is then shown on the label and used
					' by the checks below.
					Select Case Index
						Case 0
							.Stage = "X"
						Case 1
							.Stage = "Y"
						Case 2
							.Stage = "Z"
						Case 3
							.Stage = "T"
					End Select
					' The label is set before the application-specific code, but that code reads
					' .Stage, so Stage must be assigned first.
					lblaxis.Item(Index).Text = .Stage
					' For these controllers, the speed values and both gain sets are zeroed rather
					' than given defaults.
					.RPM = 0
					.rpsps = 0
					
					.kp = 0
					.ki = 0
					.kd = 0
					.ILimit = 0
					
					.RPM2 = 0
					.rpsps2 = 0
					
					.KP2 = 0
					.KI2 = 0
					.KD2 = 0
					.ILimit2 = 0
					
					'The following are not user editable:
					.td = 0
					
					' Mechanical constants depend on the application setting. If it matches
					' neither case, StepWait, Backlash, elc, GearBoxRatio, Pitch, Quadrature and
					' StagePolarity keep their previous values, and StepSize below is computed
					' from those old values.
					Select Case Setup.SoftwareApplication
						Case "UMIS"
							.StepWait = 0.002
							.Backlash = 10
							.elc = 160
							.GearBoxRatio = 10
							.Pitch = 2000 'bolt pitch
							.Quadrature = 1
							.StagePolarity = 1
							
							' Only the Z stage takes a gearbox ratio of 20, and only for the two
							' listed customer numbers. Every other Z setup takes 10.
							If .Stage = "Z" Then
								If Setup.CustomerNumber = "2K0B4" Or Setup.CustomerNumber = "2K5A3" Then
									.GearBoxRatio = 20
								Else
									.GearBoxRatio = 10
								End If
							End If
							' T overrides the gearbox ratio to 1, and its pitch stays at the 2000
							' assigned above.
							If .Stage = "T" Then
								.GearBoxRatio = 1
								.Pitch = 2000
							End If
							If .Stage = "Y" Then .StagePolarity = -1
							' Under UMIS, a Y axis therefore ends with Pitch 4000, elc 160,
							' GearBoxRatio 10, Quadrature 1 and StagePolarity -1. X ends the same
							' except that its polarity is 1.
							If .Stage = "X" Or .Stage = "Y" Then .Pitch = 4000
						Case "IBIS", "MFR"
							.StepWait = 0.002
							.Backlash = 5
							.elc = 48
							.GearBoxRatio = 16.666666
							.Pitch = 1000 'bolt pitch
							.Quadrature = 1
							' The test is on either the stage letter or the controller value, so a
							' "Z Axis" controller gets polarity 1 even when its index gave a
							' different letter.
							If .Stage = "Z" Or .StageController = "Z Axis" Then
								.StagePolarity = 1
							Else
								.StagePolarity = -1
							End If
						Case Else
							
					End Select
					
					.AxisPanLimit = 10000
					' StepSize must be computed after all four of its inputs are final. A later
					' change to Pitch, elc, GearBoxRatio or Quadrature would leave StepSize stale.
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					
				Case "NI", "FLEX-C" '######################################################
					Select Case Index
						Case 0
							.Stage = "X"
						Case 1
							.Stage = "Y"
						Case 2
							.Stage = "Z"
						Case 3
							.Stage = "T"
					End Select
					lblaxis.Item(Index).Text = .Stage
					' NI and FLEX-C share one fixed set of defaults. Only the second gain set is
					' zeroed.
					.RPM = 150
					.rpsps = 5
					.kp = 180
					.ki = 80
					.kd = 210
					.ILimit = 100
					
					.RPM2 = 0
					.rpsps2 = 0
					.KP2 = 0
					.KI2 = 0
					.KD2 = 0
					.ILimit2 = 0
					
					'The following are not user editable:
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 1000
					.GearBoxRatio = 1
					.Pitch = 2000
					.Quadrature = 4
					.StagePolarity = -1
					
					.AxisPanLimit = 10000
					' Here StepSize receives Pitch 2000, elc 1000, GearBoxRatio 1 and Quadrature 4
					' for every axis of these controllers.
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					.ServoTime = 5
					
				Case "PI", "Serial" '######################################################
					' The mapping is reversed from the other branches: index 1 is X and index 0 is
					' Y. Indexes 2 and 3 keep their previous Stage.
					Select Case Index
						Case 1
							.Stage = "X"
						Case 0
							.Stage = "Y"
					End Select
					lblaxis.Item(Index).Text = .Stage
					.RPM = 110
					.rpsps = 2
					.kp = 5
					.ki = 1
					.kd = 6
					.ILimit = 100
					
					.RPM2 = 0
					.rpsps2 = 0
					.KP2 = 0
					.KI2 = 0
					.KD2 = 0
					.ILimit2 = 0
					
					'The following are not user editable:
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 500
					.Quadrature = 4
					.StagePolarity = 1
					
					.AxisPanLimit = 10000
					.ServoTime = 5
					'Note that the following depends on which stage is connected.
					If cmbStage.Item(Index).Text = "PI" Then
						' The gearbox ratio is chosen by the text shown in this axis's cmbStage,
						' not by StageController. It is 29.6 only when that text is exactly "PI",
						' and 1 otherwise.
						.GearBoxRatio = 29.6
					Else
						.GearBoxRatio = 1
					End If
					' Pitch is chosen by index, not by the stage letter. Index 1 (X) takes 2000,
					' and every other index takes 1000.
					If Index = 1 Then
						.Pitch = 2000
					Else
						.Pitch = 1000
					End If
					' For index 1 with cmbStage showing "PI", StepSize receives Pitch 2000, elc
					' 500, GearBoxRatio 29.6 and Quadrature 4.
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					
				Case "STN" '######################################################
					Select Case Index
						Case 0
							.Stage = "X"
						Case 1
							.Stage = "Y"
						Case 2
							.Stage = "Z"
						Case 3
							.Stage = "T" 'Temporary
					End Select
					lblaxis.Item(Index).Text = .Stage
					
					.RPM = 50
					.rpsps = 2
					.kp = 12
					.ki = 70
					.kd = 20
					.ILimit = 1000
					
					' STN is one of the branches that fills the second gain set. X takes KP2 25
					' and KD2 10, while every other stage takes KP2 30 and KD2 60. RPM2, rpsps2,
					' KI2 and ILimit2 are the same for all stages.
					If .Stage = "X" Then
						.RPM2 = 50
						.rpsps2 = 2
						.KP2 = 25
						.KI2 = 200
						.KD2 = 10
						.ILimit2 = 3000
					Else
						.RPM2 = 50
						.rpsps2 = 2
						.KP2 = 30
						.KI2 = 200
						.KD2 = 60
						.ILimit2 = 3000
					End If
					
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 5000
					.GearBoxRatio = 1
					.Pitch = 2000
					.Quadrature = 4
					.StagePolarity = 1
					' Every STN axis gets the same StepSize inputs: Pitch 2000, elc 5000,
					' GearBoxRatio 1 and Quadrature 4.
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					
					.AxisPanLimit = 10000
					.ServoTime = 5
					
				Case "FLEX-S" '######################################################
					Select Case Index
						Case 0
							.Stage = "X"
						Case 1
							.Stage = "Y"
						Case 2
							.Stage = "Z"
						Case 3
							.Stage = "T"
					End Select
					lblaxis.Item(Index).Text = .Stage
					
					' FLEX-S uses fixed first-set values, leaves the second set zeroed, and shares
					' STN's mechanical constants.
					.RPM = 200
					.rpsps = 5
					.kp = 35
					.ki = 20
					.kd = 10
					.ILimit = 1000
					
					.RPM2 = 0
					.rpsps2 = 0
					.KP2 = 0
					.KI2 = 0
					.KD2 = 0
					.ILimit2 = 0
					
					
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 5000
					.GearBoxRatio = 1
					.Pitch = 2000
					.Quadrature = 4
					.StagePolarity = 1
					
					.AxisPanLimit = 10000
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					
					.ServoTime = 5
					
				Case "FLEX-IDC" '######################################################
					Select Case Index
						Case 0
							.Stage = "X"
						Case 1
							.Stage = "Y"
						Case 2
							.Stage = "Z"
						Case 3
							.Stage = "T"
					End Select
					lblaxis.Item(Index).Text = .Stage
					' FLEX-IDC and FLEX-IPZ differ in speed, gains and elc (1000 here, 2500 for
					' FLEX-IPZ). Both use Pitch 1000.
					.RPM = 300
					.rpsps = 10
					.kp = 400
					.ki = 50
					.kd = 500
					.ILimit = 2500
					
					.RPM2 = 0
					.rpsps2 = 0
					.KP2 = 0
					.KI2 = 0
					.KD2 = 0
					.ILimit2 = 0
					
					'The following are not user editable:
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 1000
					.GearBoxRatio = 1
					.Pitch = 1000 'Confirmed 11/29/07
					.Quadrature = 4
					.StagePolarity = 1
					
					.AxisPanLimit = 10000
					.ServoTime = 5
					
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					' Only FLEX-IDC and FLEX-IPZ set VelocityFactor. Other branches leave it
					' untouched, except the T branches, which copy it.
					.VelocityFactor = 250
					
				Case "FLEX-IPZ" '######################################################
					Select Case Index
						Case 0
							.Stage = "X"
						Case 1
							.Stage = "Y"
						Case 2
							.Stage = "Z"
						Case 3
							.Stage = "T"
					End Select
					lblaxis.Item(Index).Text = .Stage
					.RPM = 300
					.rpsps = 20
					.kp = 300
					.ki = 100
					.kd = 50
					.ILimit = 2500
					
					.RPM2 = 0
					.rpsps2 = 0
					.KP2 = 0
					.KI2 = 0
					.KD2 = 0
					.ILimit2 = 0
					
					'The following are not user editable:
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 2500
					.GearBoxRatio = 1
					.Pitch = 1000 'Confirmed 11/29/07
					.Quadrature = 4
					.StagePolarity = 1
					
					.AxisPanLimit = 10000
					.ServoTime = 5
					
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					.VelocityFactor = 250
					
				Case "FLEX-N", "FLEX-J" '######################################################
					' For FLEX-N and FLEX-J, index 0 is Z and indexes 1 and 2 are X and Y, unlike
					' the X, Y, Z order used elsewhere.
					Select Case Index
						Case 1
							.Stage = "X"
						Case 2
							.Stage = "Y"
						Case 0
							.Stage = "Z"
						Case 3
							.Stage = "T"
					End Select
					
					' The values set from here to the overrides below are shared defaults. The
					' overrides replace some of them according to the cmbStage text.
					lblaxis.Item(Index).Text = .Stage
					.RPM = 1800
					.rpsps = 100
					.kp = 20
					.ki = 15
					.kd = 15
					.ILimit = 1000
					
					.RPM2 = 0
					.rpsps2 = 0
					.KP2 = 0
					.KI2 = 0
					.KD2 = 0
					.ILimit2 = 0
					
					'The following are not user editable:
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 4000
					.Quadrature = 1
					.StagePolarity = 1
					
					.AxisPanLimit = 10000
					.ServoTime = 5
					
					' This override runs only when cmbStage for this index reads "FLEX-N". It
					' replaces gains, speed, gearbox ratio and polarity for Z, X and Y. A T stage
					' matches none of these cases, so GearBoxRatio is not assigned for it anywhere
					' in this branch.
					If cmbStage(Index).Text = "FLEX-N" Then
						Select Case .Stage
							Case "Z"
								.kp = 41
								.ki = 240
								.kd = 5
								' Among the FLEX-N stages, only Z replaces the shared td of 2,
								' using 1000.
								.td = 1000
								.rpsps = 100
								.RPM = 4000
								.GearBoxRatio = 384
								.StagePolarity = -1
							Case "X"
								.kp = 31
								.ki = 200
								.kd = 4
								.rpsps = 100
								.RPM = 4000
								.GearBoxRatio = 29
								.StagePolarity = 1
							Case "Y"
								.kp = 20
								.ki = 200
								.kd = 4
								.rpsps = 100
								.RPM = 4000
								.GearBoxRatio = 29
								.StagePolarity = -1
						End Select
					End If
					
					' FLEX-J forces polarity -1 for every stage, then sets the gearbox ratio for
					' Z, X and Y. Its gains and speed stay at the shared defaults.
					If cmbStage(Index).Text = "FLEX-J" Then
						.StagePolarity = -1
						Select Case .Stage
							Case "Z"
								.GearBoxRatio = 500
							Case "X"
								.GearBoxRatio = 40
							Case "Y"
								.GearBoxRatio = 40
						End Select
					End If
					
					' Pitch is chosen by stage letter after the overrides, so Z takes 5000 and
					' every other stage takes 1587.5, whichever cmbStage text applies.
					If .Stage = "Z" Then
						.Pitch = 5000
					Else
						.Pitch = 1587.5
					End If
					' For a FLEX-N X axis, StepSize receives Pitch 1587.5, elc 4000, GearBoxRatio
					' 29 and Quadrature 1.
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
					
				Case "STN-R" '######################################################
					Select Case Index
						Case 0
							.Stage = "X"
						Case 1
							.Stage = "Y"
						Case 2
							.Stage = "Z"
						Case 3
							.Stage = "T"
					End Select
					lblaxis.Item(Index).Text = .Stage
					' STN-R fills both gain sets. Its mechanical values (elc 18000, GearBoxRatio
					' 50, Pitch 360) differ from those of every other controller.
					.RPM = 1000
					.rpsps = 40
					
					.kp = 20
					.ki = 30
					.kd = 40
					.ILimit = 2000
					
					.RPM2 = 500
					.rpsps2 = 10
					.KP2 = 30
					.KI2 = 50
					.KD2 = 40
					.ILimit2 = 3000
					
					.td = 2
					.StepWait = 0
					.Backlash = 0
					.elc = 18000
					.GearBoxRatio = 50
					.Pitch = 360
					.Quadrature = 4
					.StagePolarity = 1
					
					.AxisPanLimit = 10000
					.ServoTime = 5
					
					.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
				Case "X Axis" 'T Axis Global Parameters: (all same as X)
					' The record becomes stage T, and its defaults follow whichever controller the
					' X axis uses. This branch does not change the lblaxis text.
					Select Case AxisParameters(mod_AxisIO.StageToAxis("X")).StageController
						Case "FLEX-IDC", "FLEX-IPZ"
							.Stage = "T"
							' The speed is double the X axis value. For example, an X axis at 300
							' under FLEX-IDC gives T an RPM of 600. The other first-set values are
							' copied unchanged.
							.RPM = AxisParameters(mod_AxisIO.StageToAxis("X")).RPM * 2 'Enhanced look (jerk)
							.rpsps = AxisParameters(mod_AxisIO.StageToAxis("X")).rpsps
							.kp = AxisParameters(mod_AxisIO.StageToAxis("X")).kp
							.ki = AxisParameters(mod_AxisIO.StageToAxis("X")).ki
							.kd = AxisParameters(mod_AxisIO.StageToAxis("X")).kd
							.ILimit = AxisParameters(mod_AxisIO.StageToAxis("X")).ILimit
							
							.RPM2 = 0
							.rpsps2 = 0
							.KP2 = 0
							.KI2 = 0
							.KD2 = 0
							.ILimit2 = 0
							
							' The mechanical values and ServoTime are copied from X, but
							' AxisPanLimit is fixed at 10000.
							.td = AxisParameters(mod_AxisIO.StageToAxis("X")).td
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("X")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("X")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("X")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("X")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("X")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("X")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("X")).StagePolarity
							.AxisPanLimit = 10000
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("X")).ServoTime
							' StepSize is recomputed from the copied inputs rather than copied, so
							' it matches X only if the X value was computed the same way.
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("X")).VelocityFactor
						' When X uses STN, FLEX-S or STN-R, the speed and gains are fixed for T,
						' but td is fixed at 2 and the mechanics are copied from X. These three
						' cases also copy AxisPanLimit from X, while the FLEX-IDC/IPZ case and
						' Case Else fix it at 10000.
						Case "STN"
							.Stage = "T"
							.RPM = 300
							.rpsps = 10
							
							.kp = 15
							.ki = 100
							.kd = 20
							.ILimit = 1000
							
							.RPM2 = 45
							.rpsps2 = 2
							.KP2 = 40
							.KI2 = 300
							.KD2 = 10
							.ILimit2 = 1000
							
							.td = 2
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("X")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("X")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("X")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("X")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("X")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("X")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("X")).StagePolarity
							.AxisPanLimit = AxisParameters(mod_AxisIO.StageToAxis("X")).AxisPanLimit
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("X")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("X")).VelocityFactor
						' FLEX-S on X gives T a fixed first gain set and a zeroed second set. The
						' mechanical values still come from X.
						Case "FLEX-S"
							.Stage = "T"
							.RPM = 600
							.rpsps = 10
							
							.kp = 15
							.ki = 25
							.kd = 20
							.ILimit = 1000
							
							.RPM2 = 0
							.rpsps2 = 0
							.KP2 = 0
							.KI2 = 0
							.KD2 = 0
							.ILimit2 = 0
							
							.td = 2
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("X")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("X")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("X")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("X")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("X")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("X")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("X")).StagePolarity
							.AxisPanLimit = AxisParameters(mod_AxisIO.StageToAxis("X")).AxisPanLimit
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("X")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("X")).VelocityFactor
						' STN-R on X gives T the same speed and gain values that the STN-R branch
						' above assigns to its own axes.
						Case "STN-R"
							.Stage = "T"
							.RPM = 1000
							.rpsps = 40
							
							.kp = 20
							.ki = 30
							.kd = 40
							.ILimit = 2000
							
							.RPM2 = 500
							.rpsps2 = 10
							.KP2 = 30
							.KI2 = 50
							.KD2 = 40
							.ILimit2 = 3000
							
							.td = 2
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("X")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("X")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("X")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("X")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("X")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("X")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("X")).StagePolarity
							.AxisPanLimit = AxisParameters(mod_AxisIO.StageToAxis("X")).AxisPanLimit
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("X")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("X")).VelocityFactor
						' For any other X controller, T copies the X speed and first gain set
						' without doubling, zeroes the second set, and copies the mechanics except
						' AxisPanLimit.
						Case Else
							.Stage = "T"
							.RPM = AxisParameters(mod_AxisIO.StageToAxis("X")).RPM
							.rpsps = AxisParameters(mod_AxisIO.StageToAxis("X")).rpsps
							.kp = AxisParameters(mod_AxisIO.StageToAxis("X")).kp
							.ki = AxisParameters(mod_AxisIO.StageToAxis("X")).ki
							.kd = AxisParameters(mod_AxisIO.StageToAxis("X")).kd
							.ILimit = AxisParameters(mod_AxisIO.StageToAxis("X")).ILimit
							
							.RPM2 = 0
							.rpsps2 = 0
							.KP2 = 0
							.KI2 = 0
							.KD2 = 0
							.ILimit2 = 0
							
							.td = AxisParameters(mod_AxisIO.StageToAxis("X")).td
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("X")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("X")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("X")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("X")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("X")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("X")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("X")).StagePolarity
							.AxisPanLimit = 10000
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("X")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("X")).VelocityFactor
					End Select
				Case "Y Axis" 'T Axis Global Parameters: (all same as Y)
					' This is the same scheme as the "X Axis" branch, but every copied value is
					' read from the axis that StageToAxis returns for Y, so that record must be
					' filled first.
					Select Case AxisParameters(mod_AxisIO.StageToAxis("Y")).StageController
						Case "FLEX-IDC", "FLEX-IPZ"
							.Stage = "T"
							' The speed is again doubled from the source axis. For example, a Y
							' axis at 300 RPM gives T 600.
							.RPM = AxisParameters(mod_AxisIO.StageToAxis("Y")).RPM * 2 'Enhanced look (jerk)
							.rpsps = AxisParameters(mod_AxisIO.StageToAxis("Y")).rpsps
							.kp = AxisParameters(mod_AxisIO.StageToAxis("Y")).kp
							.ki = AxisParameters(mod_AxisIO.StageToAxis("Y")).ki
							.kd = AxisParameters(mod_AxisIO.StageToAxis("Y")).kd
							.ILimit = AxisParameters(mod_AxisIO.StageToAxis("Y")).ILimit
							
							.RPM2 = 0
							.rpsps2 = 0
							.KP2 = 0
							.KI2 = 0
							.KD2 = 0
							.ILimit2 = 0
							
							.td = AxisParameters(mod_AxisIO.StageToAxis("Y")).td
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("Y")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("Y")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("Y")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("Y")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("Y")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("Y")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("Y")).StagePolarity
							.AxisPanLimit = 10000
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("Y")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("Y")).VelocityFactor
						' The fixed T speeds and gains here match the STN case of the X branch.
						' Only the source of the copied mechanics differs.
						Case "STN"
							.Stage = "T"
							.RPM = 300
							.rpsps = 10
							
							.kp = 15
							.ki = 100
							.kd = 20
							.ILimit = 1000
							
							.RPM2 = 45
							.rpsps2 = 2
							.KP2 = 40
							.KI2 = 300
							.KD2 = 10
							.ILimit2 = 1000
							
							.td = 2
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("Y")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("Y")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("Y")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("Y")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("Y")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("Y")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("Y")).StagePolarity
							.AxisPanLimit = AxisParameters(mod_AxisIO.StageToAxis("Y")).AxisPanLimit
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("Y")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("Y")).VelocityFactor
						Case "FLEX-S"
							.Stage = "T"
							.RPM = 600
							.rpsps = 10
							
							.kp = 15
							.ki = 25
							.kd = 20
							.ILimit = 1000
							
							.RPM2 = 0
							.rpsps2 = 0
							.KP2 = 0
							.KI2 = 0
							.KD2 = 0
							.ILimit2 = 0
							
							.td = 2
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("Y")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("Y")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("Y")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("Y")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("Y")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("Y")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("Y")).StagePolarity
							.AxisPanLimit = AxisParameters(mod_AxisIO.StageToAxis("Y")).AxisPanLimit
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("Y")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("Y")).VelocityFactor
						' STN-R on Y gives T the same speed and gain values as the STN-R case of
						' the X branch.
						Case "STN-R"
							.Stage = "T"
							.RPM = 1000
							.rpsps = 40
							
							.kp = 20
							.ki = 30
							.kd = 40
							.ILimit = 2000
							
							.RPM2 = 500
							.rpsps2 = 10
							.KP2 = 30
							.KI2 = 50
							.KD2 = 40
							.ILimit2 = 3000
							
							.td = 2
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("Y")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("Y")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("Y")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("Y")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("Y")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("Y")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("Y")).StagePolarity
							.AxisPanLimit = AxisParameters(mod_AxisIO.StageToAxis("Y")).AxisPanLimit
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("Y")).ServoTime
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("Y")).VelocityFactor
						' As in the X branch, the fallback copies speed and the first gains as
						' they are, and fixes AxisPanLimit at 10000.
						Case Else
							.Stage = "T"
							.RPM = AxisParameters(mod_AxisIO.StageToAxis("Y")).RPM
							.rpsps = AxisParameters(mod_AxisIO.StageToAxis("Y")).rpsps
							.kp = AxisParameters(mod_AxisIO.StageToAxis("Y")).kp
							.ki = AxisParameters(mod_AxisIO.StageToAxis("Y")).ki
							.kd = AxisParameters(mod_AxisIO.StageToAxis("Y")).kd
							.ILimit = AxisParameters(mod_AxisIO.StageToAxis("Y")).ILimit
							
							.RPM2 = 0
							.rpsps2 = 0
							.KP2 = 0
							.KI2 = 0
							.KD2 = 0
							.ILimit2 = 0
							
							.td = AxisParameters(mod_AxisIO.StageToAxis("Y")).td
							.StepWait = AxisParameters(mod_AxisIO.StageToAxis("Y")).StepWait
							.Backlash = AxisParameters(mod_AxisIO.StageToAxis("Y")).Backlash
							.elc = AxisParameters(mod_AxisIO.StageToAxis("Y")).elc
							.GearBoxRatio = AxisParameters(mod_AxisIO.StageToAxis("Y")).GearBoxRatio
							.Pitch = AxisParameters(mod_AxisIO.StageToAxis("Y")).Pitch
							.Quadrature = AxisParameters(mod_AxisIO.StageToAxis("Y")).Quadrature
							.StagePolarity = AxisParameters(mod_AxisIO.StageToAxis("Y")).StagePolarity
							.AxisPanLimit = 10000
							.ServoTime = AxisParameters(mod_AxisIO.StageToAxis("Y")).ServoTime
							' StepSize is recomputed from the values just copied from Y, after all
							' four of its inputs are set.
							.StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
							.VelocityFactor = AxisParameters(mod_AxisIO.StageToAxis("Y")).VelocityFactor
					End Select
			End Select
		End With
		
	End Sub
End Class
