' Prepares the static-test form when it opens. The Load handler enables tab buttons according to
' the program key, restores the saved window position, fills the drop-down lists and resets the
' test flags and data arrays, then shows the Details tab. InitialiseFormContents rebuilds every
' list from the application name and licences, sets IsInitializing around the rebuild, and ends by
' calling InitialiseFieldContents. The lists therefore exist before the fields are filled.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmStatic
	Inherits System.Windows.Forms.Form

	Public WithEvents txtWearTraverse As System.Windows.Forms.TextBox
	Public WithEvents txtWearVelocity As System.Windows.Forms.TextBox
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents lblWearOffset As System.Windows.Forms.Label
	Public WithEvents lblWearPasses As System.Windows.Forms.Label
	Public WithEvents Label20 As System.Windows.Forms.Label
	Public WithEvents lblWearTraverse As System.Windows.Forms.Label
	Public WithEvents lblWearVelocity As System.Windows.Forms.Label
	Public WithEvents Label26 As System.Windows.Forms.Label
	Public WithEvents chkWearEnable As System.Windows.Forms.CheckBox
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents chkAcquisitionAEEnable As System.Windows.Forms.CheckBox
	Public WithEvents chkAcquisitionTempEnable As System.Windows.Forms.CheckBox
	Public WithEvents chkAcquisitionAIEnable As System.Windows.Forms.CheckBox
	Public WithEvents cmdCalcIndent As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents cmbDReference As System.Windows.Forms.ComboBox
	Public WithEvents lblAcquisitionReference As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents txtPositionZClearance As System.Windows.Forms.TextBox

	Private Sub frmStatic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Errors go to ProcessError. A return of 5 skips the failing statement. Any other return
		' runs it again.
		On Error GoTo ErrorHandler
		
		Call UpdateWindowCaptions()

		fraDetails.Visible = True
		fraSpecial.Visible = False
		fraPosition.Visible = False
		fraAcquisition.Visible = False

		' These two program keys enable the Details tab and disable Special. Every other key does
		' the reverse. The Stop button starts disabled in both cases because no test is running
		' yet.
		If State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then
			cmdTabDetails.Enabled = True
			cmdTabAcquisition.Enabled = True
			cmdTabPosition.Enabled = True
			cmdTabSpecial.Enabled = False
			cmdTabAnalysis.Enabled = True
			cmdTestStop.Enabled = False
			cmdStaticTest.Enabled = True
		Else
			cmdTabDetails.Enabled = False
			cmdTabAcquisition.Enabled = True
			cmdTabPosition.Enabled = True
			cmdTabSpecial.Enabled = True
			cmdTabAnalysis.Enabled = True
			cmdTestStop.Enabled = False
			cmdStaticTest.Enabled = True
		End If

		Dim strWindowPos As String
		Dim lngThisX As Single
		Dim lngThisY As Single

		' The saved position is an "X:Y" string, split on the colon. For example, "120:80" gives X
		' = 120 and Y = 80.
		strWindowPos = Setup.WindowScheduled
		lngThisX = Val(ReadRecord(strWindowPos, 1, ":"))
		lngThisY = Val(ReadRecord(strWindowPos, 2, ":"))

		' And binds tighter than Or, so 0,0 counts as "no saved position". The form also falls
		' back to the centre if it would lie wholly left of the screen, start right of it, sit
		' below 90% of its height, or have a negative top.
		If lngThisX = 0 And lngThisY = 0 Or lngThisX < -Me.Width Or lngThisX > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Or lngThisY > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 0.9 Or lngThisY < 0 Then
			' This works out to half the screen width minus half the form width. On a 1920-pixel
			' screen with an 800-pixel form, Left becomes 560.
			Me.Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2
			Me.Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
		Else
			Me.Left = CInt(lngThisX)
			Me.Top = CInt(lngThisY)
		End If

		Call InitialiseFormContents()

		Call EnableInputs(True)

		State.TestIsCancelled = False

		' Row 0 of the time-data array holds the column titles: time, measured depth and fitted
		' depth.
		ReDim garrTimeData(2, 0)
		garrTimeData(0, 0) = "t(sec)"
		garrTimeData(1, 0) = "Depth"
		garrTimeData(2, 0) = "Depth (fitted)"

		' The read-data buffer starts with 31 rows and a single column.
		garrReadData = New Object(30, 0) {}


		' Calling the click handler directly selects the Details tab exactly as if the user had
		' clicked it.
		cmdTabDetails_Click(cmdTabDetails, New System.EventArgs())

		Exit Sub

ErrorHandler:
		If ProcessError(Err.Number, Err.Description, Err.Source, "setting up test parameters") = 5 Then
			Resume Next
		End If
		Resume
	End Sub

	Private Sub InitialiseFormContents()

		Dim blnActions As Boolean
		Dim blnLevel1 As Boolean

		' Sensor ranges are checked only for these two applications. The check is skipped if any
		' of the Diagnostics, Controller or Dynamic forms is open.
		If Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR" Then
			blnActions = FormOpen("Diagnostics") Or FormOpen("Controller") ' Keep this routine for the IBIS1 or MFR softare
			blnLevel1 = blnActions Or FormOpen("Dynamic") ' Sets sensor ranges if a test is not running
			If Not blnLevel1 Then
				Call ForceSensor.CheckRange("Force", 0, True)
				Call DepthSensor.CheckRange("Depth", 0, True)
			End If
		End If

		State.TestIsRunning = False

		' The flag stays set while the lists are rebuilt and the fields filled. Code that reads it
		' can then tell that changes come from setup, not from the user.
		IsInitializing = True

		' Each list is cleared first, so calling this routine again does not duplicate entries.
		cmbAcquisitionControlMethod.Items.Clear()
		cmbAcquisitionProgression.Items.Clear()
		cmbAcquisitionLoadRateMethod.Items.Clear()
		cmbPositionDirection.Items.Clear()
		cmbCantileverType.Items.Clear()
		cmbScratchDirection.Items.Clear()
		cmbFReference.Items.Clear()
		cmbDReference.Items.Clear()
		cmbPositionRecordedPosition.Items.Clear()
		cmbIndenterType.Items.Clear()

		' Force is always the first control method. The later entries depend on licences, so item
		' positions can differ between installations.
		cmbAcquisitionControlMethod.Items.Add((("Force")))
		If LicenceGranted("DC") Then
			cmbAcquisitionControlMethod.Items.Add((("Depth")))
		End If
		If LicenceGranted("ME") Then
			cmbAcquisitionControlMethod.Items.Add((("MEMS")))
		End If
		If LicenceGranted("RH") Then
			cmbAcquisitionControlMethod.Items.Add((("Rheology")))
		End If

		cmbAcquisitionProgression.Items.Add((("Linear")))
		cmbAcquisitionProgression.Items.Add((("Square Root")))

		cmbAcquisitionLoadRateMethod.Items.Add((("Closed Loop")))
		cmbAcquisitionLoadRateMethod.Items.Add((("Coarse")))
		cmbAcquisitionLoadRateMethod.Items.Add((("(None)")))
		cmbAcquisitionLoadRateMethod.Items.Add((("Force")))
		cmbAcquisitionLoadRateMethod.Items.Add((("Depth")))
		cmbAcquisitionLoadRateMethod.Items.Add((("Strainh")))
		cmbAcquisitionLoadRateMethod.Items.Add((("StrainP")))

		cmbPositionDirection.Items.Add((("Left")))
		cmbPositionDirection.Items.Add((("Right")))
		cmbPositionDirection.Items.Add((("Back")))
		cmbPositionDirection.Items.Add((("Forward")))

		cmbCantileverType.Items.Add((("Rectangular")))
		cmbCantileverType.Items.Add((("Circular")))

		cmbScratchDirection.Items.Add((("Left")))
		cmbScratchDirection.Items.Add((("Right")))
		cmbScratchDirection.Items.Add((("Forward")))
		cmbScratchDirection.Items.Add((("Back")))

		' The force and depth reference lists hold the same three letters in the same order.
		cmbFReference.Items.Add((("T")))
		cmbFReference.Items.Add((("Z")))
		cmbFReference.Items.Add((("C")))

		cmbDReference.Items.Add((("T")))
		cmbDReference.Items.Add((("Z")))
		cmbDReference.Items.Add((("C")))

		cmbPositionRecordedPosition.Items.Add((("X")))
		cmbPositionRecordedPosition.Items.Add((("Y")))
		cmbPositionRecordedPosition.Items.Add((("Accumulated")))

		Select Case Setup.SoftwareApplication
			Case "UMIS", "IBIS"
				' Either the N or the M licence unlocks the twelve standard indenter shapes for
				' these two applications.
				If LicenceGranted("N") Or LicenceGranted("M") Then
					cmbIndenterType.Items.Add((("Sphere")))
					cmbIndenterType.Items.Add((("Berkovich")))
					cmbIndenterType.Items.Add((("Vickers")))
					cmbIndenterType.Items.Add((("Cube")))
					cmbIndenterType.Items.Add((("Cube45")))
					cmbIndenterType.Items.Add((("Cone")))
					cmbIndenterType.Items.Add((("Punch")))
					cmbIndenterType.Items.Add((("Knoop")))
					cmbIndenterType.Items.Add((("Pressure")))
					cmbIndenterType.Items.Add((("Power")))
					cmbIndenterType.Items.Add((("ForceCal")))
					cmbIndenterType.Items.Add((("DepthCal")))
				End If
				If LicenceGranted("ME") Then cmbIndenterType.Items.Add((("Cantilever")))
				If LicenceGranted("RH") Then cmbIndenterType.Items.Add((("Plate")))
			Case "MFR"
				If LicenceGranted("RH") Then cmbIndenterType.Items.Add((("Plate")))
		End Select

		' Spring and Other are added for every application and licence, so the indenter list is
		' never empty. These two entries are always last.
		cmbIndenterType.Items.Add((("Spring")))
		cmbIndenterType.Items.Add((("Other")))

		' Fields are filled only after every list is complete, while IsInitializing is still true.
		Call InitialiseFieldContents()

		IsInitializing = False

	End Sub
End Class
