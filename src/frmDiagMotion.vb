' Serves as a motion diagnostics form for the selected stage axis. Eight check boxes are summed
' into a byte that WriteMPort sends to digital port 3 and caches in mbytPortM3, and
' CheckPort3Status copies that cached byte back into the boxes. cmdStart jogs the axis a signed
' number of steps, then reports the time and average speed. While the move runs, tmrPlot can
' append velocity samples to garrTimeData for plotting. Load sets controls under IsInitializing so
' that handlers do not write the port, and closing stops the axis and turns InstrumentTimer back
' on.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDiagMotion
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Each bit check box rewrites the whole port byte rather than a single bit. The IsInitializing
	''' guard lets Load set the boxes without any hardware write.
	''' </summary>
	Private Sub chk0_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk0.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	
	Private Sub chk1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk1.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	
	Private Sub chk2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk2.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	
	Private Sub chk3_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk3.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	
	Private Sub chk4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk4.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	
	Private Sub chk5_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk5.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	
	Private Sub chk6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk6.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	
	Private Sub chk7_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk7.CheckStateChanged
		If IsInitializing Then Exit Sub
		WriteMPort()
	End Sub
	
	''' <summary>
	''' Builds the port byte from the weights chk7=128 down to chk0=1. For example, chk7, chk2 and
	''' chk0 ticked give 128+4+1=133. The largest sum is 255, so the Byte never overflows.
	''' </summary>
	Private Sub WriteMPort()
		Dim Axis As Short
		Dim P10 As Byte
		
		P10 = 0
		Axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		If chk7.Checked Then P10 = P10 + 128
		If chk6.Checked Then P10 = P10 + 64
		If chk5.Checked Then
			P10 = P10 + 32
		Else
			
		End If
		If chk4.Checked Then P10 = P10 + 16
		If chk3.Checked Then P10 = P10 + 8
		If chk2.Checked Then P10 = P10 + 4
		If chk1.Checked Then
			P10 = P10 + 2
		Else
			
		End If
		If chk0.Checked Then
			P10 = P10 + 1
		Else
			
		End If
		
		lblDigitalValue.Text = CStr(P10)

        ' The byte is sent to the hardware and cached only while optPortM3 is selected; otherwise
        ' only lblDigitalValue changes. The cache is what CheckPort3Status later reads back.
        If optPortM3.Checked Then
            mbytPortM3 = P10

            DigitalOut_Motion(Axis, 3, mbytPortM3)
            ' Bit labels are set only for these applications; any other SoftwareApplication leaves
            ' lbl0 to lbl7 as they were.
            Select Case Setup.SoftwareApplication
                Case "IBIS", "MFR"
                    If Setup.CustomerNumber = "26F04" Then
                        lbl7.Text = "--"
                        lbl6.Text = "--"
                        lbl5.Text = "Y MOTOR RLY"
                        lbl4.Text = "Y LED"
                        lbl3.Text = "X LED"
                        lbl2.Text = "Z LED"
                        lbl1.Text = "X MOTOR RLY"
                        lbl0.Text = "Z MOTOR RLY"
                    Else
                        lbl7.Text = "--"
                        lbl6.Text = "--"
                        lbl5.Text = "--"
                        lbl4.Text = "--"
                        lbl3.Text = "--"
                        lbl2.Text = "-"
                        lbl1.Text = "--"
                        lbl0.Text = "--"
                    End If

                Case "UMIS"
                    lbl7.Text = "--"
                    lbl6.Text = "--"
                    lbl5.Text = "--"
                    lbl4.Text = "--"
                    lbl3.Text = "--"
                    lbl2.Text = "-"
                    lbl1.Text = "--"
                    lbl0.Text = "--"
            End Select

        End If

	End Sub
	
	''' <summary>
	''' Reads ports 1, 2 and 4 of the selected axis into the module fields. Each value is shown as
	''' eight binary digits, with a space after the fourth, followed by its hex value in
	''' parentheses.
	''' </summary>
	Private Sub ReadMPort()
		Dim Axis As Short
		Dim Response As String
		Dim HomeResponse As String
		Dim SOPResponse As String
		Dim P10 As Byte
		
		Axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		P10 = 0
		Response = " "
		HomeResponse = " "
		SOPResponse = " "
		
		mbytPortM1 = DigitalIn_Motion(Axis, 1)
		lblBinaryOut1.Text = VB6.Format(DecToBin(mbytPortM1), "0000 0000") & "  (" & Hex(mbytPortM1) & ")"

        mbytPortM2 = DigitalIn_Motion(Axis, 2)
        ' Only this CustomerNumber gets a named legend for the port 2 bits; for others lblPort2
        ' keeps its existing text.
        If Setup.CustomerNumber = "26F04" Then
            lblPort2.Text = "7 Y MOTOR RET" & vbCrLf & _
                            "6 Y FORWARD LIMIT ^" & vbCrLf & _
                            "5 Y REVERSE LIMIT v" & vbCrLf & _
                            "4 X MOTOR LEFT BUTTON" & vbCrLf & _
                            "3 X MOTOR RIGHT BUTTON" & vbCrLf & _
                            "2 Y MOTOR BACK BUTTON" & vbCrLf & _
                            "1 Y MOTOR FORWARD BUTTON" & vbCrLf & _
                            "0 Z MOTOR UP BUTTON"

        End If
		lblBinaryOut2.Text = VB6.Format(DecToBin(mbytPortM2), "0000 0000") & "  (" & Hex(mbytPortM2) & ")"

        mbytPortM4 = DigitalIn_Motion(Axis, 4)
        Select Case Setup.SoftwareApplication
            Case "IBIS", "MFR"
            Case "UMIS"
        End Select

        lblBinaryOut4.Text = VB6.Format(DecToBin(mbytPortM4), "0000 0000") & "  (" & Hex(mbytPortM4) & ")"

    End Sub
	
	''' <summary>
	''' StopMode is stored per axis, so the flag is applied to whichever stage option is selected at
	''' the moment of the click.
	''' </summary>
	Private Sub chkFeedbackMode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFeedbackMode.CheckStateChanged
		Dim Axis As Short
		
		If IsInitializing Then Exit Sub
		Axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		If chkFeedbackMode.Checked Then
			AxisParameters(Axis).StopMode = True
        Else
            AxisParameters(Axis).StopMode = False
        End If

	End Sub
	
    ''' <summary>
    ''' Acts as a toggle: a visible plot is just hidden. Showing it clears garrTimeData back to its
    ''' header column and selects plot 0.
    ''' </summary>
    Private Sub cmdPlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlot.Click

        If Plot0.Visible Then
            Plot0.Visible = False
            Exit Sub
        End If

        ' Row 0 holds times and row 1 velocities; column 0 holds the headers, and tmrPlot_Tick
        ' appends samples from column 1 onward.
        ReDim garrTimeData(1, 0)
        garrTimeData(0, 0) = "t (sec)"
        garrTimeData(1, 0) = "Velocity"
        Plot0.Visible = True
        Plot0.IsActive = True
        State.PlotCurrent = 0

	End Sub
	
	Private Sub frmDiagMotion_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim Axis As Short
		
		ReDim garrTimeData(1, 0)
		garrTimeData(0, 0) = "t (sec)"
		garrTimeData(1, 0) = "Velocity"
		
		' Must be set before any control is changed below, because the checked-state handlers call
		' WriteMPort unless this flag is True.
		IsInitializing = True

        optStage0.Checked = True

		Axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		
		' Stage 3 can be selected only when axis 3's StageController matches one of these names or
		' starts with "STN" or "FLEX".
		If AxisParameters(3).StageController = "X Axis" Or AxisParameters(3).StageController = "Y Axis" Or VB.Left(AxisParameters(3).StageController, 3) = "STN" Or VB.Left(AxisParameters(3).StageController, 4) = "FLEX" Or AxisParameters(3).StageController = "PI" Or AxisParameters(3).StageController = "NI" Or AxisParameters(3).StageController = "STP" Or AxisParameters(3).StageController = "Serial" Then
			optStage3.Enabled = True
		Else
			optStage3.Enabled = False
		End If
		
		' Runs while IsInitializing is True, so the boxes mirror the cached port 3 byte without
		' that byte being written back.
		CheckPort3Status()
		
		optPortM3.Checked = True
		
		SetTextBoxValues(Axis)
		
		' The instrument timer stays off while this form is open and is turned back on in
		' FormClosing.
		InstrumentTimer("Disabled")
		' tmrStageCounts uses the interval from Setup.StageTiming and is stopped again when the
		' form closes.
		tmrStageCounts.Interval = Setup.StageTiming
		tmrStageCounts.Enabled = True
		cmdStart.Enabled = True
		
		txtTarget.Text = CStr(1000)
		optForward.Checked = True
		
		IsInitializing = False
		
	End Sub
	
	''' <summary>
	''' Converts the cached mbytPortM3, not a fresh hardware read, to eight binary digits. Character
	''' 1 maps to chk7 and character 8 to chk0, so 133 gives "10000101" and ticks chk7, chk2 and
	''' chk0. Outside initialisation, every box whose state changes raises its handler and so calls
	''' WriteMPort. UMIS and any other application leave the boxes untouched. The function always
	''' returns True.
	''' </summary>
	Public Function CheckPort3Status() As Boolean
		Dim Response As String
		Dim bResponse As Boolean
		
		CheckPort3Status = True
		
		Response = VB6.Format(DecToBin(mbytPortM3), "00000000")
		
		Select Case Setup.SoftwareApplication
			Case "IBIS", "MFR"
				
				' Each character is a single digit, so CDbl turns "1" into 1 and "0" into 0.
				bResponse = (CDbl(Mid(Response, 1, 1)) = 1)
				If bResponse Then
					chk7.Checked = True
				Else
					chk7.Checked = False
				End If
				
				bResponse = (CDbl(Mid(Response, 2, 1)) = 1)
				If bResponse Then
					chk6.Checked = True
				Else
					chk6.Checked = False
				End If
				
				bResponse = (CDbl(Mid(Response, 3, 1)) = 1)
				If bResponse Then
					chk5.Checked = True
				Else
					chk5.Checked = False
				End If
				
				bResponse = (CDbl(Mid(Response, 4, 1)) = 1)
				If bResponse Then
					chk4.Checked = True
				Else
					chk4.Checked = False
				End If
				
				bResponse = (CDbl(Mid(Response, 5, 1)) = 1)
				If bResponse Then
					chk3.Checked = True
				Else
					chk3.Checked = False
				End If
				
				bResponse = (CDbl(Mid(Response, 6, 1)) = 1)
				If bResponse Then
					chk2.Checked = True
				Else
					chk2.Checked = False
				End If
				
				bResponse = (CDbl(Mid(Response, 7, 1)) = 1)
				If bResponse Then
					chk1.Checked = True
				Else
					chk1.Checked = False
				End If
				
				bResponse = (CDbl(Mid(Response, 8, 1)) = 1)
				If bResponse Then
					chk0.Checked = True
				Else
					chk0.Checked = False
				End If
				
			Case "UMIS"
				
		End Select
		
	End Function
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
	End Sub
	
	''' <summary>
	''' Cancel is copied back unchanged, so this handler never stops the close. It only hides the
	''' plot, stops the stage timer, clears the time data and halts the selected axis.
	''' </summary>
	Private Sub frmDiagMotion_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
	
		Dim Axis As Short
        

        If Plot0.Visible = True Then
            Plot0.Visible = False
        End If

        tmrStageCounts.Enabled = False
        cmdStart.Enabled = True
        cmdClose.Enabled = True

        ReDim garrTimeData(1, 0)

        Axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		StopAxisMotion(Axis, False, False)

        InstrumentTimer("Enabled")

		eventArgs.Cancel = Cancel

	End Sub
	
	
	Private Sub cmdDiagnostic_Click()

		If Setup.InstrumentHardwareFitted Then
			
			Call frmDiagnostics.Show()
		End If
		
	End Sub
	
	''' <summary>
	''' The Start button, the Reset button and both timers stay disabled for the whole
	''' reinitialisation, so no move or timer read overlaps the resets of X, Y and Z.
	''' </summary>
	Private Sub cmdreset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
		
		If Setup.InstrumentHardwareFitted Then
			
			cmdReset.Enabled = False
			cmdStart.Enabled = False
			tmrStageCounts.Enabled = False
			
			InstrumentTimer("Disabled")
			InitialiseStageMotion()
			
			ResetStageMovement("X")
			ResetStageMovement("Y")
			ResetStageMovement("Z")
			
			' Current positions are reread into State after the reset, so later moves start from
			' the post-reset positions.
			State.CurrentX = ReadStagePosition("X")
			State.CurrentY = ReadStagePosition("Y")
			State.CurrentZ = ReadStagePosition("Z")
			
            ' Changes to the boxes here are made with IsInitializing False, so they pass through
            ' WriteMPort.
            CheckPort3Status()

            cmdStart.Enabled = True
            cmdReset.Enabled = True
            tmrStageCounts.Enabled = True

            InstrumentTimer("Enabled")
        End If

	End Sub
	
	''' <summary>
	''' Reloads every axis from Motion.ini in the application directory, then refreshes only the
	''' text boxes of the selected axis.
	''' </summary>
	Private Sub cmdRevert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRevert.Click
		Dim Axis As Short
		
		ReadMotionParameters(My.Application.Info.DirectoryPath & "\Motion.ini", False)
		
		Axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		SetTextBoxValues(Axis)
		
	End Sub
	
	''' <summary>
	''' Copies one way, from AxisParameters into the text boxes; the axis argument is not modified.
	''' </summary>
	Private Sub SetTextBoxValues(ByRef axis As Short)
		txtRPM.Text = CStr(AxisParameters(axis).RPM)
		txtRPSPS.Text = CStr(AxisParameters(axis).rpsps)
		txtKp.Text = CStr(AxisParameters(axis).kp)
		txtKi.Text = CStr(AxisParameters(axis).ki)
		txtKd.Text = CStr(AxisParameters(axis).kd)
		txtILimit.Text = CStr(AxisParameters(axis).ILimit)
		txtRPM2.Text = CStr(AxisParameters(axis).RPM2)
		txtRPSPS2.Text = CStr(AxisParameters(axis).rpsps2)
		txtKp2.Text = CStr(AxisParameters(axis).KP2)
		txtKi2.Text = CStr(AxisParameters(axis).KI2)
		txtKd2.Text = CStr(AxisParameters(axis).KD2)
		txtILimit2.Text = CStr(AxisParameters(axis).ILimit2)
		txtTd.Text = CStr(AxisParameters(axis).td)
		txtStepWait.Text = CStr(AxisParameters(axis).StepWait)
		txtVelocityFactor.Text = CStr(AxisParameters(axis).VelocityFactor)

	End Sub
	
	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
		Dim axis As Short
		Dim dRev As Single
		Dim Step_Renamed As Integer
		Dim Rem_Renamed As Integer
		Dim timeCheck As Single
		
		' A move is refused while the indenter is at "Surface" or "Gap".
		If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
			DisplayMessage("Indenter is still in contact with specimen.", 0, "Attention")
			Exit Sub
		End If
		
		State.SoftwareCurrentActivity = "DiagnosticsMove"
		
		cmdStart.Enabled = False
        cmdClose.Enabled = False

        Step_Renamed = 0

		ReDim garrTimeData(1, 0)
		garrTimeData(0, 0) = "t (sec)"
		garrTimeData(1, 0) = "Velocity"

		axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
		' Val reads the leading number of the text, so non-numeric input gives 0 steps. A target
		' of 1000 with Reverse selected gives -1000.
		If optForward.Checked = True Then
			Rem_Renamed = CInt(1 * Val(txtTarget.Text))
		Else
			Rem_Renamed = CInt(- 1 * Val(txtTarget.Text))
		End If
		
		dRev = Rem_Renamed * AxisParameters(axis).StepSize
		
		lblStepsMoved.Text = ""
		lblTimeCounter.Text = "-- sec"
		
		StopWatch("Start")
		timeCheck = StopWatch("Read")
		
		' Velocity sampling is armed only for moves of more than 5 steps with the plot shown. The
		' tick interval is the Maximum of the step count and 1000, divided by 1000 and truncated
		' by Int, in milliseconds.
		If System.Math.Abs(Rem_Renamed) > 5 And Plot0.Visible = True Then
			tmrPlot.Interval = Int(Maximum(System.Math.Abs(Rem_Renamed), 1000) / 1000)
			tmrPlot.Enabled = True
		End If
		
		' With chkSetVelocity ticked, the speed becomes target velocity × GearBoxRatio / Pitch ×
		' VelocityFactor; all other parameters still come from AxisParameters.
		If Not chkSetVelocity.Checked Then
			SetAxisParameters(axis, AxisParameters(axis).RPM, AxisParameters(axis).rpsps, AxisParameters(axis).kp, AxisParameters(axis).ki, AxisParameters(axis).kd, AxisParameters(axis).ILimit, AxisParameters(axis).StepWait)
		Else
			SetAxisParameters(axis, Val(txtTargetVelocity.Text) * AxisParameters(axis).GearBoxRatio / AxisParameters(axis).Pitch * AxisParameters(axis).VelocityFactor, AxisParameters(axis).rpsps, AxisParameters(axis).kp, AxisParameters(axis).ki, AxisParameters(axis).kd, AxisParameters(axis).ILimit, AxisParameters(axis).StepWait)
		End If
		
		
		' The two calls differ only in the feedback flag taken from chkFeedbackMode, and JogMotion
		' returns the step count that is shown as steps moved.
		If chkFeedbackMode.Checked Then
			Step_Renamed = JogMotion("", axis, Rem_Renamed, AxisParameters(axis).ServoTime, False, True, True)
		Else
			Step_Renamed = JogMotion("", axis, Rem_Renamed, AxisParameters(axis).ServoTime, False, False, True)
		End If
		
		gblProcessCancelled = False
		
		' Syncs the check boxes with the cached port 3 byte after the move, with the same
		' WriteMPort side effect as in the reset.
		CheckPort3Status()
		lblStepsMoved.Text = CStr(Step_Renamed)
		
		tmrPlot.Enabled = False
		
		' Speed is steps × StepSize / elapsed seconds; for example, 1000 steps of 0.5 in 2.00 sec
		' shows 250.00 um/s.
		lblTimeCounter.Text = VB6.Format(StopWatch("Read"), "#####0.00") & " sec " & VB6.Format(Step_Renamed * AxisParameters(axis).StepSize / StopWatch("Read"), "####0.00") & " um/s"
		StopWatch("Stop")
		
		' A plot is drawn only when it is visible and the move was longer than one step.
		If Plot0.Visible And System.Math.Abs(Rem_Renamed) > 1 Then
			
			PreparePlotData(State.PlotCurrent, garrTimeData, "t (sec)", "Velocity", True, "All")
			ShowPlotData(State.PlotCurrent, True, True, True, True)
		End If
		' Auto-reverse flips the direction buttons so that the next Start returns the stage the
		' way it came.
		If chkAutoReverse.Checked Then
			If optForward.Checked Then
				optForward.Checked = False
				optReverse.Checked = True
			Else
				optForward.Checked = True
				optReverse.Checked = False
			End If
		End If
		
		State.SoftwareCurrentActivity = "Idle"
		cmdStart.Enabled = True
		cmdClose.Enabled = True
		cmdStart.Focus()
		
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		
		SaveMotionParameters(My.Application.Info.DirectoryPath & "\Motion.ini", False)
		
	End Sub
	
	''' <summary>
	''' This handler also fires when optPortM3 is unchecked, so the port is written only when the
	''' button becomes checked. Reading .Checked on the Object sender depends on late binding, which
	''' Option Strict Off allows.
	''' </summary>
	Private Sub optPortM3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPortM3.CheckedChanged
		If IsInitializing Then Exit Sub
		If eventSender.Checked Then WriteMPort()
	End Sub
	
	''' <summary>
	''' Each tick adds one column until UBound reaches 500, which gives at most 500 samples after
	''' the header column.
	''' </summary>
	Private Sub tmrPlot_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrPlot.Tick
		
		Dim axis As Short
		Dim timeCheck As Single
		
		axis = SelectAxis(optStage0.Checked, optStage1.Checked, optStage2.Checked, optStage3.Checked)
        timeCheck = StopWatch("Read")

        If UBound(garrTimeData, 2) < 500 Then

            ' The column is added even when Plot0 is hidden, in which case it stays empty.
            ReDim Preserve garrTimeData(1, UBound(garrTimeData, 2) + 1)
            If Plot0.Visible Then
                garrTimeData(0, UBound(garrTimeData, 2)) = timeCheck
                garrTimeData(1, UBound(garrTimeData, 2)) = System.Math.Abs(ReadAxisVelocity(axis))
            End If

        End If

    End Sub
	
End Class
