' Shows live diagnostics for one motion axis and edits its tuning values. The axis is picked by
' four option buttons, and SelectAxis maps them to an axis number through StageToAxis. On each
' tick, tmrStageCounts polls that axis and fills the velocity, position, target, command,
' following-error and status labels. Each tuning text box writes its parsed value into the shared
' AxisParameters entry of the currently selected axis. Changing the option button reloads the
' boxes through SetTextBoxValues, and edits made while IsInitializing is True are not stored.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDiagMotion
	Inherits System.Windows.Forms.Form
	
	'------------------------------------------------------------------------------
	Private Sub tmrStageCounts_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrStageCounts.Tick
		
		
		' Resolved once per tick so every label below describes the same axis; if no option button
		' is checked, SelectAxis returns 0 and axis 0 is read.
		Dim AxisNumber As Short
		
		
		'gets selected axis number
		AxisNumber = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		
		
		'velocity (microns/sec) needs to be changed afterwards
        lblVelocity.Text = VB6.Format(ReadAxisVelocity(AxisNumber), "######0.000")
		
		'current position (counts)
        lblStageCounts.Text = CStr(ReadAxisPosition(AxisNumber))
		
		'target (counts), filled from input
		'create a string using the target stepsize with additional four spaces for true microns
        lblStageTargetCounts.Text = CStr(ReadAxisTarget(AxisNumber)) & "counts, " & VB6.Format((AxisParameters(AxisNumber).StepSize * ReadAxisTarget(AxisNumber)), "######0.00") & " um"
		
		'command signal
        lblStageCommandSignal.Text = CStr(ReadAxisCommand(AxisNumber))
		
		'following error (command signal - encoder value)
        lblFollowingError.Text = CStr(ReadAxisFollowingError(AxisNumber))
		
		'status bits
		'converts to binary strings with each bit spaced four apart
        lblMotionStatus.Text = VB6.Format(DecToBin(ConvertIntegerToSingle(ReadAxisStatus(AxisNumber))), "0000 0000 0000 0000")
		
		
		'indicates(visibly) that certain parameters are being read back, not read forward with stop mode(back is red)
        If AxisParameters(AxisNumber).StopMode = True Then
            ' Red marks that StopMode is set for this axis.
            chkFeedbackMode.ForeColor = System.Drawing.Color.Red
        Else
            ' Any other StopMode value restores the ordinary colour, given as an OLE colour value
            ' and converted by ColorTranslator.FromOle.
            chkFeedbackMode.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
        End If
		
		'last read can be used to determine
		'What MPort input is active
		
        Call ReadMPort()
		
	End Sub
	
	'converts and displays how many microns the target represents
	Private Sub txtTarget_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTarget.TextChanged
        ' Val reads the leading number and ignores the rest, so "1000" with StepSize 0.5 shows
        ' "500.0000 um", "12abc" counts as 12 and an empty box as 0. The label is recomputed only
        ' when the text changes, not when another axis is selected.
        lblMicronsToMove.Text = VB6.Format(Val(txtTarget.Text) * AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).StepSize, "######0.0000") & " um"
	End Sub
	
	
	''' <summary>
	''' The arguments are only read, never assigned, even though they are ByRef.
	''' </summary>
	Public Function SelectAxis(ByRef one As Boolean, ByRef two As Boolean, ByRef three As Boolean, ByRef four As Boolean) As Short
        ' Select Case True takes the first argument that is True, so X wins over Y, Z and T if
        ' several are checked. If none is, no case runs and the function returns the Short default
        ' of 0.
        Select Case True
            Case one
                SelectAxis = StageToAxis("X")
            Case two
                SelectAxis = StageToAxis("Y")
            Case three
                SelectAxis = StageToAxis("Z")
            Case four
                SelectAxis = StageToAxis("T")
        End Select
	End Function
	
	
    ''' <summary>
    ''' CheckedChanged is raised both when this button becomes checked and when it is cleared, so
    ''' the boxes are reloaded from axis X in both cases.
    ''' </summary>
    Private Sub optStage0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStage0.CheckedChanged
        If IsInitializing = False Then
            SetTextBoxValues(StageToAxis("X"))
        End If
    End Sub

    Private Sub optStage1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStage1.CheckedChanged
        If IsInitializing = False Then
            ' Each option button maps to one fixed stage letter: optStage1 to Y, optStage2 to Z
            ' and optStage3 to T, matching the order used in SelectAxis.
            SetTextBoxValues(StageToAxis("Y"))
        End If
    End Sub

    Private Sub optStage2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStage2.CheckedChanged
        If IsInitializing = False Then
            SetTextBoxValues(StageToAxis("Z"))
        End If
    End Sub

    Private Sub optStage3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStage3.CheckedChanged
        If IsInitializing = False Then
            SetTextBoxValues(StageToAxis("T"))
        End If
    End Sub

	'---------------------------------------------------------------------------
	'Hook up the text boxes to their respective axes parameters
	'---------------------------------------------------------------------------
	
    Private Sub txtRPM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPM.TextChanged
        ' This guard keeps values written into the boxes during initialization from being copied
        ' back into AxisParameters.
        If IsInitializing = False Then
            ' Runs on every keystroke, so partial input is stored at once: typing "1.5" stores 1,
            ' then 1, then 1.5, and clearing the box stores 0. The target entry is re-resolved
            ' from the option buttons on each change.
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).RPM = Val(txtRPM.Text)
        End If
    End Sub

    Private Sub txtRPSPS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPSPS.TextChanged
        If IsInitializing = False Then
            ' Same pattern as the RPM box: the parsed value goes into the rpsps field of whichever
            ' axis is selected at the moment of the edit.
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).rpsps = Val(txtRPSPS.Text)
        End If
    End Sub

    Private Sub txtKp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKp.TextChanged
        If IsInitializing = False Then
            ' The kp, ki, kd and ILimit boxes each write one field of the selected axis and do not
            ' check its range, so a negative or zero value is stored as typed.
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).kp = Val(txtKp.Text)
        End If
    End Sub

    Private Sub txtKi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKi.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).ki = Val(txtKi.Text)
        End If
    End Sub

    Private Sub txtKd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKd.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).kd = Val(txtKd.Text)
        End If
    End Sub

    Private Sub txtILimit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtILimit.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).ILimit = Val(txtILimit.Text)
        End If
    End Sub

    Private Sub txtRPM2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPM2.TextChanged
        If IsInitializing = False Then
            ' The second set of boxes (RPM2, rpsps2, KP2, KI2, KD2, ILimit2) writes separate
            ' fields from the first set, so the two sets can hold different values for the same
            ' axis.
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).RPM2 = Val(txtRPM2.Text)
        End If
    End Sub

    Private Sub txtRPSPS2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRPSPS2.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).rpsps2 = Val(txtRPSPS2.Text)
        End If
    End Sub

    Private Sub txtKp2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKp2.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).KP2 = Val(txtKp2.Text)
        End If
    End Sub

    Private Sub txtKi2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKi2.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).KI2 = Val(txtKi2.Text)
        End If
    End Sub

    Private Sub txtKd2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKd2.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).KD2 = Val(txtKd2.Text)
        End If
    End Sub

    Private Sub txtILimit2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtILimit2.TextChanged
        If IsInitializing = False Then
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).ILimit2 = Val(txtILimit2.Text)
        End If
    End Sub

    Private Sub txtTd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTd.TextChanged
        If IsInitializing = False Then
            ' td is stored through Val like the others, so a non-numeric entry becomes 0.
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).td = Val(txtTd.Text)
        End If
    End Sub

    Private Sub txtStepWait_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStepWait.TextChanged
        If IsInitializing = False Then
            ' StepWait is taken from the box in the same way and stored on the selected axis
            ' without any further conversion.
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).StepWait = Val(txtStepWait.Text)
        End If
    End Sub

    Private Sub txtVelocityFactor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVelocityFactor.TextChanged
        If IsInitializing = False Then
            ' VelocityFactor is the last tuning field. Like every other box here, it writes only
            ' while IsInitializing is False and only to the axis chosen by the option buttons.
            AxisParameters(SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)).VelocityFactor = Val(txtVelocityFactor.Text)
        End If
    End Sub
End Class
