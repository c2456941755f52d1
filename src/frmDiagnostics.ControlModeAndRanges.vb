' Handles this diagnostics form's controls for choosing the acquisition control mode (depth or
' MEMS), switching the force and depth sensors between their two range multipliers, and starting
' or stopping the actuator ramp. Each handler exits while IsInitializing is set. The range
' handlers act only for the "IBIS" and "MFR" applications. They call the sensor's CheckRange, copy
' the checkbox state to the main menu and, if it is open, the static form, and then record the
' chosen multiplier on Test.
Partial Friend Class frmDiagnostics
	Inherits System.Windows.Forms.Form
	
	'Flag for initialization of form
	
	Private Sub optDepthControl_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDepthControl.CheckedChanged
		' Skips events raised while the form sets its controls, so loading state does not trigger
		' hardware calls or messages.
		If IsInitializing Then Exit Sub
		
		' CheckedChanged fires both when the option gains its check and when it loses it, and only
		' the newly checked option acts.
		If eventSender.Checked Then
			' While the indenter position is "Surface" or "Gap", a message is shown and the
			' control method stays as it was.
			If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                Dim Message As String = "Not available while indenter is on surface."
                Dim MessageType As Integer = 0
                Dim Title As String = "Error"
                DisplayMessage(Message, MessageType, Title)
			Else
				Test.AcquisitionControlMethod = "Depth"
				' Once the mode has changed, the buttons on this form and on the instrument form
				' are set with False.
				Call SetButtonPermissions(False)
				frmInstrument.SetButtonPermissions(False)
			End If
		End If
	End Sub
	
	Private Sub optMemsControl_CheckedChanged(ByVal eventsender As Object, ByVal eventargs As System.EventArgs) Handles optMemsControl.CheckedChanged
		If IsInitializing Then Exit Sub
		
		If eventsender.Checked Then
			If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                Dim Message As String = "Not available while indenter is on surface."
                Dim MessageType As Integer = 0
                Dim Title As String = "Error"
                DisplayMessage(Message, MessageType, Title)
			Else
                ' Test records MEMS only if SetAcquisitionControlMethod returns True. Otherwise
                ' the selection reverts to force control.
                If SetAcquisitionControlMethod("MEMS") Then
					Test.AcquisitionControlMethod = "MEMS"
					Call SetButtonPermissions(False)
					frmInstrument.SetButtonPermissions(False)
				Else
					optForceControl.Checked = True
				End If
			End If
		End If
	End Sub
	
	Private Sub chkForceRangeHigh_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkForceRangeHigh.CheckStateChanged
		If IsInitializing Then Exit Sub
        
        Select Case Setup.SoftwareApplication
            Case "UMIS"
                'no force range control
            Case "IBIS", "MFR"
                If chkForceRangeHigh.Checked Then
                    ' The hardware and the main menu change only when the sensor is not already on
                    ' multiplier B. The static form and Test are updated either way.
                    If Not (ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB) Then
                        Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierB, False)
                        frmMainMenu.chkForceRangeHigh.Checked = True
                    End If
                    If FormOpen("Static") Then frmStatic.chkForceRangeHigh.Checked = True
                    Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB
                Else
                    ' On the low range, the handler returns early when the sensor is already on
                    ' multiplier A, so nothing else is synced.
                    If ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierA Then Return
                    Call ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, False)
                    frmMainMenu.chkForceRangeHigh.Checked = False
                    If FormOpen("Static") Then frmStatic.chkForceRangeHigh.Checked = False
                    Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierA
                End If
        End Select  'setup.softwareapplication
	End Sub
	
	Private Sub chkDepthRangeHigh_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDepthRangeHigh.CheckStateChanged
		If IsInitializing Then Exit Sub

        Select Case Setup.SoftwareApplication
            Case "UMIS"
                'no depth range control
            Case "IBIS", "MFR"
                If chkDepthRangeHigh.Checked Then
                    ' Unlike the force handler, the depth high range returns early when it is
                    ' already on multiplier B.
                    If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB Then Return
                    Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierB, False)
                    frmMainMenu.chkDepthRangeHigh.Checked = True
                    If FormOpen("Static") Then frmStatic.chkDepthRangeHigh.Checked = True
                    Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierB
                Else
                    If DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierA Then Return
                    Call DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, False)
                    frmMainMenu.chkDepthRangeHigh.Checked = False
                    If FormOpen("Static") Then frmStatic.chkDepthRangeHigh.Checked = False
                    Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierA
                End If
        End Select  'Setup.SoftwareApplication
	End Sub
	
	Private Sub chkRamp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRamp.CheckStateChanged
		If IsInitializing Then Exit Sub
		
		' The ramp starts only from "Stopped" and stops only from "Running". Any other driver
		' status leaves the actuator alone.
		If chkRamp.Checked And Actuator.DriverStatus = "Stopped" Then Call Actuator.RampStart()
		If Not chkRamp.Checked And Actuator.DriverStatus = "Running" Then Call Actuator.RampStop()
	End Sub
	
End Class
