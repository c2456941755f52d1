' Jogs, zeroes and resets the X, Y and Z stage axes of the instrument from on-screen arrow images
' and buttons. Holding the right mouse button on an arrow starts a continuous pan toward the axis
' pan limit through StartStageMovement, and releasing it calls StopStageMovement; releasing any
' other button makes one step whose size comes from a step-size combo box. Each step or zero move
' runs through MoveStage with every top-level control disabled, then re-enables them and lets
' SetButtonPermissions settle the final button states. All of these share State.JoystickEnabled,
' State.StageStatus, the per-axis StageActive flag and gblProcessCancelled. X and Y moves are
' refused while State.IndenterPosition is "Surface" or "Gap".
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmInstrument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Folds the current X/Y offsets into the running spacing totals for the selected objective,
    ''' resets all three axes, re-reads their positions, refreshes the labels and saves the
    ''' instrument parameters.
    ''' </summary>
    Public Sub cmdreset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click

        'if AFM scan is checked, add this result to the file containing total movement
        If optAFM.Checked = True Then
            ' The offsets must be added here, before the reset, because State.CurrentX and
            ' CurrentY are overwritten with fresh readings further down. For example, an AFM
            ' spacing of 100.0 with CurrentX 25.5 becomes 125.5.
            Setup.StageAFMSpacingX = Setup.StageAFMSpacingX + State.CurrentX
            Setup.StageAFMSpacingY = Setup.StageAFMSpacingY + State.CurrentY
        End If

        ' The two option checks are independent, so the offset is added to whichever of the AFM
        ' and scope totals is checked.
        If optScope.Checked = True Then
            Setup.StageScopeSpacingX = Setup.StageScopeSpacingX + State.CurrentX
            Setup.StageScopeSpacingY = Setup.StageScopeSpacingY + State.CurrentY
        End If

        'add stage displacement to Z-shift (assume shift is parallel to indenter shift)
        If AxisParameters(StageToAxis("T")).StageController <> "(None)" Then
            ' CurrentX is added to CurrentT only when the T stage has a controller that is neither
            ' "X Axis" nor "Y Axis". For example, CurrentT 10 and CurrentX 4 give 14. With
            ' "(None)" or either named axis, CurrentT is left unchanged.
            If AxisParameters(StageToAxis("T")).StageController = "X Axis" Or AxisParameters(StageToAxis("T")).StageController = "Y Axis" Then
                'x movement included in pump syringe position
            Else
                State.CurrentT = State.CurrentT + State.CurrentX
            End If
        End If

        'Reset the 'X' axis
        ResetStageMovement("X")

        'Reset the 'Y' axis
        ResetStageMovement("Y")

        'Reset the 'Z' axis
        ResetStageMovement("Z")

        'Enable button
        cmdZeroPosition.Enabled = True
        ' The zero-position button is enabled and focused before the positions are read back.
        cmdZeroPosition.Focus()

        'UPDATE THE SCREEN
        State.CurrentX = ReadStagePosition("X")
        ' The axes are read after all three resets, so the labels show the positions as they stand
        ' after the reset.
        State.CurrentY = ReadStagePosition("Y")
        State.CurrentZ = ReadStagePosition("Z")
        ' The "####0.0" format shows one decimal place, so a reading of 12.345 displays as "X:
        ' 12.3".
        lblX.Text = "X: " & VB6.Format(State.CurrentX, "####0.0")
        lblY.Text = "Y: " & VB6.Format(State.CurrentY, "####0.0")
        lblZ.Text = "Z: " & VB6.Format(State.CurrentZ, "####0.0")
        'MULTI-STAGE
        If AxisParameters(StageToAxis("T")).StageController <> "Y Axis" Then
            ' Only one axis of each spacing total is shown. The X totals are used unless the T
            ' stage controller is "Y Axis", in which case the Y totals are used. The "###,##0.0"
            ' format groups thousands, so 1234.56 shows as "1,234.6 um".
            lblScopeSpacing.Text = VB6.Format(Setup.StageScopeSpacingX, "###,##0.0") & " um"
            lblAFMSpacing.Text = VB6.Format(Setup.StageAFMSpacingX, "###,##0.0") & " um"
        Else
            lblScopeSpacing.Text = VB6.Format(Setup.StageScopeSpacingY, "###,##0.0") & " um"
            lblAFMSpacing.Text = VB6.Format(Setup.StageAFMSpacingY, "###,##0.0") & " um"
        End If

        'Save instrument status
        SaveInstrumentParameters(State.TestINIFile, False)

    End Sub
    ''' <summary>
    ''' Delegates to CommandZeroPosition so the same sequence can be started from places other than
    ''' this button.
    ''' </summary>
    Private Sub cmdZeroPosition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZeroPosition.Click
        CommandZeroPosition()
    End Sub

    'Separated from Click event, so other events can access
    Public Sub CommandZeroPosition()

        'turn off instrument timer while initiating move
        InstrumentTimer("Disabled")

        ' These resets and the position reads below run while the instrument timer is disabled,
        ' and the timer is turned back on only after State holds the new readings.
        ResetStageMovement("X")
        ResetStageMovement("Y")
        ResetStageMovement("Z")

        'Enable button
        cmdZeroPosition.Enabled = True
        cmdZeroPosition.Focus()

        'UPDATE THE SCREEN
        State.CurrentX = ReadStagePosition("X")
        State.CurrentY = ReadStagePosition("Y")
        State.CurrentZ = ReadStagePosition("Z")
        InstrumentTimer("Enabled")

    End Sub

    ''' <summary>
    ''' Returns X to zero by a relative move of minus the current position. For example, CurrentX 40
    ''' gives a move of -40.
    ''' </summary>
    Private Sub ZeroX()

        gblProcessCancelled = False
        State.JoystickEnabled = False

        ' The flag is cleared right before the move. CommandZeroXY checks it after this call to
        ' decide whether the Y move should still run.
        gblProcessCancelled = False
        ' The joystick stays disabled for the whole move and is turned back on only after
        ' MoveStage returns.
        MoveStage("X", -1 * State.CurrentX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)

        State.JoystickEnabled = True

    End Sub

    ''' <summary>
    ''' Same pattern as ZeroX applied to the Y axis: a relative move of minus CurrentY.
    ''' </summary>
    Private Sub ZeroY()

        gblProcessCancelled = False
        State.JoystickEnabled = False


        gblProcessCancelled = False
        MoveStage("Y", -1 * State.CurrentY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)

        State.JoystickEnabled = True

    End Sub

    ''' <summary>
    ''' Converts an absolute X target into the relative distance MoveStage expects. For example, a
    ''' target of 100 with CurrentX 30 gives a move of +70.
    ''' </summary>
    Private Sub GotoX(ByRef XCoordinate As Single)

        gblProcessCancelled = False
        State.JoystickEnabled = False

        gblProcessCancelled = False
        MoveStage("X", XCoordinate - State.CurrentX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)

        State.JoystickEnabled = True

    End Sub

    ''' <summary>
    ''' Y counterpart of GotoX. A target of -20 with CurrentY 15 gives a move of -35.
    ''' </summary>
    Private Sub GotoY(ByRef YCoordinate As Single)

        gblProcessCancelled = False
        State.JoystickEnabled = False


        gblProcessCancelled = False
        MoveStage("Y", YCoordinate - State.CurrentY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)

        State.JoystickEnabled = True

    End Sub

    Private Sub imgZeroZ_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgZeroZ.MouseUp
        ' Converts the WinForms button flag to the VB6 numbering (left 1, right 2, middle 4) by
        ' integer division. ModifierKeys is converted the same way, giving Shift 1, Ctrl 2 and Alt
        ' 4.
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        CommandZeroZ()
    End Sub

    ''' <summary>
    ''' Drives Z back to zero with a relative move of minus CurrentZ. No indenter-position check is
    ''' made here, unlike the X/Y commands.
    ''' </summary>
    Public Sub CommandZeroZ()
        Dim i As Integer


        State.JoystickEnabled = False

        'Disable all command buttons
        For i = 0 To Me.Controls.Count - 1
            ' Only top-level controls are disabled directly. Controls inside a container show as
            ' disabled because their parent is disabled.
            Me.Controls.Item(i).Enabled = False
        Next

        gblProcessCancelled = False

        'Reset the 'Z' axis
        MoveStage("Z", -1 * State.CurrentZ, AxisParameters(StageToAxis("Z")).ServoTime, False, True, False, True)

        'Enable the all command buttons
        For i = 0 To Me.Controls.Count - 1
            ' Every top-level control is re-enabled without exception. SetButtonPermissions runs
            ' after this, so it has the final say over which buttons stay enabled.
            Me.Controls.Item(i).Enabled = True
        Next

        State.JoystickEnabled = True

        SetButtonPermissions(False)

    End Sub

    ''' <summary>
    ''' Shared by imgStageZDown and imgStageZLeft. Pressing the right button starts an open-ended
    ''' pan toward the negative pan limit, and the matching MouseUp stops it. Presses of any other
    ''' button do nothing until release.
    ''' </summary>
    Private Sub imgStageZDown_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageZDown.MouseDown, imgStageZLeft.MouseDown
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Button = 2 Then

            'Only allow moves when other process is not moving this axis
            If Not AxisParameters(StageToAxis("Z")).StageActive Then
                State.JoystickEnabled = False
                State.StageStatus = "Panning"
                StartStageMovement("Z", -AxisParameters(StageToAxis("Z")).AxisPanLimit, True)
            End If

        End If

    End Sub

    Private Sub imgStageZDown_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageZDown.MouseUp, imgStageZLeft.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        ' A right-button release ends the pan. Any other button makes one downward step. Val reads
        ' the leading number of the combo text, so "12.5 um" gives 12.5 and non-numeric text gives
        ' 0.
        If Button = 2 Then

            'Leave this axis
            State.StageStatus = "Idle"

            StopStageMovement("Z", True, True)
            State.JoystickEnabled = True
        Else

            StageDown(Val(cmbStepSizeZ.Text))

        End If

    End Sub

    ''' <summary>
    ''' Moves Z down by MicronsToMove. The sign is flipped, so a step of 5 gives a move of -5 and
    ''' StepSizeZ is stored as -5.
    ''' </summary>
    Public Sub StageDown(ByRef MicronsToMove As Single)
        Dim x As Integer

        If AxisParameters(StageToAxis("Z")).StageActive = False Then

            'Disable all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = False
            Next
            ' imgStageZDown is the one control left enabled while all others are locked during the
            ' blocking move.
            imgStageZDown.Enabled = True

            State.JoystickEnabled = False
            'Move the stage
            State.StepSizeZ = -1 * MicronsToMove

            gblProcessCancelled = False

            'added Z rapid movement
            MoveStage("Z", -1 * MicronsToMove, AxisParameters(StageToAxis("Z")).ServoTime, False, True, False, True)

            'Enable the all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = True
            Next

            State.JoystickEnabled = True
            SetButtonPermissions(False)

        Else 'if a process is already moving the stage in the same direction
            ' Here the step goes to StartStageMovement instead of MoveStage. No controls are
            ' disabled and the joystick flag is left unchanged.
            StartStageMovement("Z", -1 * MicronsToMove, True)

        End If

    End Sub

    ''' <summary>
    ''' Mirror of the Z-down press handler for imgStageZUp and imgStageZRight. It pans toward the
    ''' positive pan limit.
    ''' </summary>
    Private Sub imgStageZUp_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageZUp.MouseDown, imgStageZRight.MouseDown
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y


        If Button = 2 Then

            'Only allow moves when other process is not moving this axis
            If Not AxisParameters(StageToAxis("Z")).StageActive Then

                State.StageStatus = "Panning"
                State.JoystickEnabled = False
                StartStageMovement("Z", AxisParameters(StageToAxis("Z")).AxisPanLimit, True)

            End If

        End If


    End Sub

    Private Sub imgStageZUp_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageZUp.MouseUp, imgStageZRight.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        ' A right-button release stops the pan and marks the stage idle. Any other button steps up
        ' by the combo value.
        If Button = 2 Then
            'Leave this axis
            State.StageStatus = "Idle"

            StopStageMovement("Z", True, True)
            State.JoystickEnabled = True
        Else

            StageUp(Val(cmbStepSizeZ.Text))

        End If

    End Sub

    ''' <summary>
    ''' Moves Z up by the positive MicronsToMove and stores it unchanged in StepSizeZ. Otherwise it
    ''' follows the same disable, move, re-enable sequence as StageDown.
    ''' </summary>
    Public Sub StageUp(ByRef MicronsToMove As Single)
        Dim x As Integer

        If AxisParameters(StageToAxis("Z")).StageActive = False Then

            'Disable all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = False
            Next
            ' imgStageZUp is left enabled during the move, mirroring StageDown.
            imgStageZUp.Enabled = True

            State.StepSizeZ = MicronsToMove

            gblProcessCancelled = False

            State.JoystickEnabled = False
            'Move the stage
            MoveStage("Z", MicronsToMove, AxisParameters(StageToAxis("Z")).ServoTime, False, True, False, True)

            'Enable the all command buttons


            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = True
            Next

            SetButtonPermissions(False)
            State.JoystickEnabled = True

        Else 'if a process is already moving the stage in the same direction
            StartStageMovement("Z", MicronsToMove, True)

        End If

    End Sub

    Private Sub imgZeroXY_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgZeroXY.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        CommandZeroXY()

    End Sub

    ''' <summary>
    ''' Moves X and then Y, either to the typed absolute coordinates (when chkAbsolute is checked)
    ''' or back to zero. It refuses to start while the indenter is at the surface or gap.
    ''' </summary>
    Public Sub CommandZeroXY()
        Dim x As Integer
        Dim msg As String, style As Integer, title As String

        'prevent enabling movement if indenter is still on surface
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            msg = "Indenter is still in contact with specimen."
            style = MsgBoxStyle.OkOnly
            title = "Attention"
            DisplayMessage(msg, style, title)

            Exit Sub
        End If


        State.JoystickEnabled = False

        'Disable all command buttons
        For x = 0 To Me.Controls.Count - 1
            Me.Controls.Item(x).Enabled = False
        Next


        If chkAbsolute.Checked Then
            ' Val converts the text box, so non-numeric text such as "abc" becomes 0 and the
            ' absolute move goes to X = 0.
            GotoX(Val(txtGoToX.Text))
        Else
            ZeroX()
        End If

        ' Y moves only if the X move did not leave gblProcessCancelled set, so cancelling during X
        ' skips Y. Controls and joystick are still restored below in either case.
        If Not gblProcessCancelled Then
            If chkAbsolute.Checked Then
                GotoY(Val(txtGoToY.Text))
            Else
                ZeroY()
            End If
        End If

        'Enable the all command buttons

        For x = 0 To Me.Controls.Count - 1
            Me.Controls.Item(x).Enabled = True
        Next

        State.JoystickEnabled = True

        SetButtonPermissions(False)

    End Sub

    ''' <summary>
    ''' Right-button press pans Y toward the positive pan limit. If Y is already active, the press
    ''' only updates the instrument timer.
    ''' </summary>
    Private Sub imgStageBack_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageBack.MouseDown
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Button = 2 Then

            'Only allow moves when other process is not moving this axis
            If Not AxisParameters(StageToAxis("Y")).StageActive Then

                State.JoystickEnabled = False
                State.StageStatus = "Panning"   'Show status to user
                StartStageMovement("Y", AxisParameters(StageToAxis("Y")).AxisPanLimit, True)

            Else
                InstrumentTimer("Update") 'Add time to Instrument Usage

            End If

        End If

    End Sub

    Private Sub imgStageBack_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageBack.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        'Stop the movement
        If Button = 2 Then
            StopStageMovement("Y", True, True)
            State.StageStatus = "Idle"
            State.JoystickEnabled = True
        Else

            ' Y steps take their size from cmbStepSizeX, the same combo box used for X steps.
            StageBack(Val(cmbStepSizeX.Text))

        End If

    End Sub

    ''' <summary>
    ''' Steps Y in the positive direction by MicronsToMove. It applies the same indenter guard as
    ''' the other X/Y moves and records the signed step in StepSizeY.
    ''' </summary>
    Public Sub StageBack(ByRef MicronsToMove As Single)
        Dim x As Integer
        Dim msg As String, style As Integer, title As String

        'prevent enabling movement if indenter is still on surface
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            msg = "Indenter is still in contact with specimen."
            style = MsgBoxStyle.OkOnly
            title = "Attention"
            DisplayMessage(msg, style, title)

            Exit Sub
        End If

        ' When Y is idle this makes a blocking move with the form locked. When Y is already
        ' moving, the step is passed to StartStageMovement instead.
        If AxisParameters(StageToAxis("Y")).StageActive = False Then
            'Disable all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = False
            Next
            ' imgStageBack stays enabled while every other top-level control is disabled.
            imgStageBack.Enabled = True

            State.StepSizeY = MicronsToMove

            ' Unlike StageForward, this path does not clear gblProcessCancelled or turn off the
            ' joystick before the move.
            MoveStage("Y", MicronsToMove, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)

            'Enable the all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = True
            Next

            SetButtonPermissions(False)

            State.JoystickEnabled = True
        Else
            StartStageMovement("Y", MicronsToMove, True)

        End If

    End Sub
    ''' <summary>
    ''' Right-button press pans Y toward the negative pan limit, but only while no other process has
    ''' Y active.
    ''' </summary>
    Private Sub imgStageForward_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageForward.MouseDown
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y


        If Button = 2 Then

            'Only allow moves when other process is not moving this axis
            If Not AxisParameters(StageToAxis("Y")).StageActive Then

                State.JoystickEnabled = False
                State.StageStatus = "Panning"   'Show status to user
                StartStageMovement("Y", -AxisParameters(StageToAxis("Y")).AxisPanLimit, True)

            End If

        End If

    End Sub

    Private Sub imgStageForward_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageForward.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        'Stop the movement
        If Button = 2 Then
            StopStageMovement("Y", True, True)
            State.StageStatus = "Idle"
            State.JoystickEnabled = True
        Else

            ' A non-right release steps forward by the cmbStepSizeX value.
            StageForward(Val(cmbStepSizeX.Text))

        End If

    End Sub

    ''' <summary>
    ''' Negative-Y counterpart of StageBack. A step of 8 is stored in StepSizeY as -8 and sent to
    ''' MoveStage as -8.
    ''' </summary>
    Public Sub StageForward(ByRef MicronsToMove As Single)
        Dim x As Integer
        Dim msg As String, style As Integer, title As String

        'prevent enabling movement if indenter is still on surface
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            msg = "Indenter is still in contact with specimen."
            style = MsgBoxStyle.OkOnly
            title = "Attention"
            DisplayMessage(msg, style, title)

            Exit Sub
        End If


        ' The active-axis test picks between a locked, blocking MoveStage and handing the negated
        ' step to StartStageMovement.
        If AxisParameters(StageToAxis("Y")).StageActive = False Then
            'Disable all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = False
            Next
            imgStageForward.Enabled = True

            State.StepSizeY = -1 * MicronsToMove

            State.JoystickEnabled = False
            MoveStage("Y", -1 * MicronsToMove, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)

            'Enable the all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = True
            Next

            SetButtonPermissions(False)

            State.JoystickEnabled = True
        Else
            StartStageMovement("Y", -1 * MicronsToMove, True)

        End If

    End Sub

    ''' <summary>
    ''' Right-button press pans X toward the negative pan limit when X is not already being moved.
    ''' </summary>
    Private Sub imgStageLeft_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageLeft.MouseDown
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Button = 2 Then
            'Only allow moves when other process is not moving this axis
            If Not AxisParameters(StageToAxis("X")).StageActive Then

                State.JoystickEnabled = False
                State.StageStatus = "Panning"   'Show status to user
                StartStageMovement("X", -AxisParameters(StageToAxis("X")).AxisPanLimit, True)

            End If

        End If

    End Sub

    Private Sub imgStageLeft_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageLeft.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        'Stop the movement
        If Button = 2 Then
            StopStageMovement("X", True, True)
            State.StageStatus = "Idle"
            State.JoystickEnabled = True
        Else

            ' A non-right release steps X left by the cmbStepSizeX value.
            StageLeft(Val(cmbStepSizeX.Text))

        End If

    End Sub

    ''' <summary>
    ''' Moves X left by MicronsToMove. The sign is flipped, so a 3 um step is stored in StepSizeX as
    ''' -3 and sent to MoveStage as -3.
    ''' </summary>
    Public Sub StageLeft(ByRef MicronsToMove As Single)
        Dim x As Integer
        Dim msg As String, style As Integer, title As String

        'prevent enabling movement if indenter is still on surface
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            msg = "Indenter is still in contact with specimen."
            style = MsgBoxStyle.OkOnly
            title = "Attention"
            DisplayMessage(msg, style, title)

            Exit Sub
        End If


        ' If X is already active, the negated step goes to StartStageMovement and the form is not
        ' locked.
        If AxisParameters(StageToAxis("X")).StageActive = False Then
            'Disable all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = False
            Next
            imgStageLeft.Enabled = True

            State.StepSizeX = -1 * MicronsToMove

            State.JoystickEnabled = False
            MoveStage("X", -1 * MicronsToMove, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)

            'Enable the all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = True
            Next

            SetButtonPermissions(False)

            State.JoystickEnabled = True
        Else
            StartStageMovement("X", -1 * MicronsToMove, True)

        End If

    End Sub

    ''' <summary>
    ''' Right-button press pans X toward the positive pan limit. If X is already active, the press
    ''' only updates the instrument timer.
    ''' </summary>
    Private Sub imgStageRight_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageRight.MouseDown
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Button = 2 Then

            'Only allow moves when other process is not moving this axis
            If Not AxisParameters(StageToAxis("X")).StageActive Then

                State.JoystickEnabled = False
                State.StageStatus = "Panning"   'Show status to user
                StartStageMovement("X", AxisParameters(StageToAxis("X")).AxisPanLimit, True)

            Else
                InstrumentTimer("Update") 'Add time to Instrument Usage

            End If

        End If

    End Sub

    Private Sub imgStageRight_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageRight.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        'Stop the movement
        If Button = 2 Then
            StopStageMovement("X", True, True)
            State.StageStatus = "Idle"
            State.JoystickEnabled = True
        Else

            ' A non-right release steps X right by the cmbStepSizeX value.
            StageRight(Val(cmbStepSizeX.Text))

        End If

    End Sub

    ''' <summary>
    ''' Positive-X counterpart of StageLeft, with the same indenter guard, form locking and
    ''' SetButtonPermissions call after the move.
    ''' </summary>
    Public Sub StageRight(ByRef MicronsToMove As Single)
        Dim x As Integer
        Dim msg As String, style As Integer, title As String

        'prevent enabling movement if indenter is still on surface
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            msg = "Indenter is still in contact with specimen."
            style = MsgBoxStyle.OkOnly
            title = "Attention"
            DisplayMessage(msg, style, title)

            Exit Sub
        End If

        ' An idle X axis gets a blocking MoveStage. An active one receives the step through
        ' StartStageMovement.
        If AxisParameters(StageToAxis("X")).StageActive = False Then
            'Disable all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = False
            Next
            imgStageRight.Enabled = True

            ' Right is a positive X move and Left a negative one, and StepSizeX keeps the sign.
            State.StepSizeX = MicronsToMove

            State.JoystickEnabled = False
            MoveStage("X", MicronsToMove, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)

            'Enable the all command buttons
            For x = 0 To Me.Controls.Count - 1
                Me.Controls.Item(x).Enabled = True
            Next

            ' SetButtonPermissions runs after the blanket re-enable and before the joystick is
            ' turned back on.
            SetButtonPermissions(False)

            State.JoystickEnabled = True
        Else
            StartStageMovement("X", MicronsToMove, True)

        End If

    End Sub

End Class
