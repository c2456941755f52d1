' Moves the specimen stage from the indenter to a second station (the optical scope or the AFM),
' back again, and between those two stations. CommandJumpLeft travels by the negated spacing of
' the station chosen in optScope/optAFM, and CommandJumpRight travels by the positive spacing. The
' two option handlers move by the difference between the AFM and scope spacings. Each path checks
' State.IndenterPosition and Setup.StageLocation first, disables every form control and the
' joystick while MoveStage runs, and re-enables them afterwards. It then calls
' SetButtonPermissions and saves to State.TestINIFile. Which physical axes move depends on the
' StageController assigned to the T axis.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Math
Partial Public Class frmInstrument

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the specimen from the selected station to the indenter. It stops with a message if
    ''' the indenter is touching the specimen or the stage is already at the indenter. Each move
    ''' counts as arrived only if MoveStage returns more than 75% of the requested offset.
    ''' </summary>
    Public Sub CommandJumpLeft()

        Dim Index As Integer
        Dim LastX, LastY, LastT As Single
        Dim Offset, OffsetY, Velocity As Single

        ' Travel is refused while the indenter is at Surface or Gap. In that case controls are
        ' left untouched and nothing is saved.
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            DisplayMessage("Indenter is still in contact with specimen.", 0, "Attention")
        Else
            If Setup.StageLocation = "Indenter" Then
                DisplayMessage("Specimen is already at the Indenter.", 0, "Attention")
            Else
                'Disable buttons
                State.JoystickEnabled = False
                ' Only the form's top-level Controls collection is walked. The same loop at the
                ' end re-enables them all, so every control comes back enabled, whatever its state
                ' before the jump.
                For Index = 0 To Me.Controls.Count - 1
                    Me.Controls.Item(Index).Enabled = False
                Next Index

                ' The global cancel flag is cleared before any move so that a cancel left from an
                ' earlier process does not carry into this jump.
                gblProcessCancelled = False

                ' A T-axis controller of "(None)" means there is no motorised T axis. The message
                ' below is shown, and the controls are still re-enabled and the parameters saved.
                If AxisParameters(StageToAxis("T")).StageController <> "(None)" Then
                    ' The T axis ServoTime value is passed as MoveStage's velocity argument for
                    ' every axis moved in this jump, X and Y included.
                    Velocity = AxisParameters(StageToAxis("T")).ServoTime

                    ' Spacings are stored as indenter-to-station distances. Jumping left therefore
                    ' negates them, while CommandJumpRight uses them unchanged.
                    If optScope.Checked = True Then
                        Offset = -Setup.StageScopeSpacingX
                        OffsetY = -Setup.StageScopeSpacingY
                    Else
                        Offset = -Setup.StageAFMSpacingX
                        OffsetY = -Setup.StageAFMSpacingY
                    End If

                    ' The T-axis controller name picks the axis mapping. "X Axis" moves T by the X
                    ' spacing and then Y. "Y Axis" moves T by the Y spacing and then X. Any other
                    ' name moves T by the X spacing, records the result in CurrentT0, and then
                    ' moves Y.
                    Select Case AxisParameters(StageToAxis("T")).StageController
                        Case "X Axis"
                            LastX = MoveStage("T", Offset, Velocity, False, True, False, True)
                            ' A zero offset skips the ratio test, which avoids dividing by zero.
                            ' In this branch it also skips the Y move.
                            If Offset <> 0 Then
                                ' Example: Offset -20 with LastX -19 gives a ratio of 0.95, so
                                ' arrival is recorded. LastX -10 gives 0.5, and StageLocation is
                                ' left unchanged.
                                If Abs(LastX / Offset) > 0.75 Then
                                    Setup.StageLocation = "Indenter"
                                    ' With the zero reference at the indenter, the shortfall is
                                    ' stored, for example -20 - (-19) = -1. Otherwise the returned
                                    ' value itself is stored.
                                    If State.StageZeroReference = "Indenter" Then
                                        State.CurrentX0 = Offset - LastX
                                    Else
                                        State.CurrentX0 = LastX
                                    End If
                                End If
                                ' Y moves whenever Offset is nonzero, even if the T move fell
                                ' short of 75%.
                                LastY = MoveStage("Y", OffsetY, Velocity, False, True, False, True)
                                If OffsetY <> 0 Then
                                    If Abs(LastY / OffsetY) > 0.75 Then
                                        If State.StageZeroReference = "Indenter" Then
                                            State.CurrentY0 = OffsetY - LastY
                                        Else
                                            State.CurrentY0 = LastY
                                        End If
                                    End If
                                End If
                            End If
                        Case "Y Axis"
                            ' For a Y-mapped T axis, the T move uses the Y spacing, and X becomes
                            ' the follow-up move.
                            LastY = MoveStage("T", OffsetY, Velocity, False, True, False, True)
                            If OffsetY <> 0 Then
                                If Abs(LastY / OffsetY) > 0.75 Then
                                    Setup.StageLocation = "Indenter"
                                    If State.StageZeroReference = "Indenter" Then
                                        State.CurrentY0 = OffsetY - LastY
                                    Else
                                        State.CurrentY0 = LastY
                                    End If
                                End If
                                ' X moves whenever OffsetY is nonzero, even if the T move fell
                                ' short.
                                LastX = MoveStage("X", Offset, Velocity, False, True, False, True)
                                If Offset <> 0 Then
                                    If Abs(LastX / Offset) > 0.75 Then
                                        If State.StageZeroReference = "Indenter" Then
                                            State.CurrentX0 = Offset - LastX
                                        Else
                                            State.CurrentX0 = LastX
                                        End If
                                    End If
                                End If
                            End If
                        Case Else
                            ' Any other controller name keeps T as its own axis, so its offset is
                            ' tracked in CurrentT0 instead of CurrentX0.
                            LastT = MoveStage("T", Offset, Velocity, False, True, False, True)
                            If Offset <> 0 Then
                                If Abs(LastT / Offset) > 0.75 Then
                                    Setup.StageLocation = "Indenter"
                                    If State.StageZeroReference = "Indenter" Then
                                        State.CurrentT0 = Offset - LastT
                                    Else
                                        State.CurrentT0 = LastT
                                    End If
                                End If
                                LastY = MoveStage("Y", OffsetY, Velocity, False, True, False, True)
                                If OffsetY <> 0 Then
                                    If Abs(LastY / OffsetY) > 0.75 Then
                                        If State.StageZeroReference = "Indenter" Then
                                            State.CurrentY0 = OffsetY - LastY
                                        Else
                                            State.CurrentY0 = LastY
                                        End If
                                    End If
                                End If
                            End If
                    End Select
                Else
                    DisplayMessage("No motorised T axis", 0, "Attention")
                End If

                'Enable buttons
                For Index = 0 To Me.Controls.Count - 1
                    ' Runs on the motorised and the "(None)" paths alike, so the form never stays
                    ' locked after a jump attempt.
                    Me.Controls.Item(Index).Enabled = True
                Next Index

                State.JoystickEnabled = True

            End If

            ' Reached also when the stage was already at the indenter, since only the contact
            ' check skips it. It runs after the re-enable loop, so its settings are what remain.
            SetButtonPermissions(False)

            ' The updated StageLocation and zero offsets are written to the test INI file.
            SaveInstrumentParameters(State.TestINIFile, False)

        End If

    End Sub

    ''' <summary>
    ''' Both the forward and the right buttons start the same jump toward the selected station.
    ''' </summary>
    Private Sub cmdJumpRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles cmdJumpForward.Click, cmdJumpRight.Click

        CommandJumpRight()

    End Sub

    ''' <summary>
    ''' Moves the specimen from the indenter to the scope or AFM, whichever optScope/optAFM selects.
    ''' It follows the same guards and 75% arrival test as CommandJumpLeft, with positive offsets.
    ''' </summary>
    Public Sub CommandJumpRight()

        Dim Index As Integer
        Dim LastX, LastY, LastT As Single
        Dim Offset, OffsetY, Velocity As Single

        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            DisplayMessage("Indenter is still in contact with specimen.", 0, "Attention")
        Else
            ' Either station counts as away from the indenter, so this jump is refused while at
            ' the scope or the AFM.
            If Setup.StageLocation = "AFM" Or Setup.StageLocation = "Scope" Then
                DisplayMessage("Specimen is already at the Scope/AFM.", 0, "Attention")
            Else
                'Disable buttons
                State.JoystickEnabled = False
                For Index = 0 To Me.Controls.Count - 1
                    Me.Controls.Item(Index).Enabled = False
                Next Index

                gblProcessCancelled = False

                If AxisParameters(StageToAxis("T")).StageController <> "(None)" Then
                    Velocity = AxisParameters(StageToAxis("T")).ServoTime

                    If optScope.Checked = True Then
                        ' Positive spacings move from the indenter out to the station, mirroring
                        ' the negated values used in CommandJumpLeft.
                        Offset = Setup.StageScopeSpacingX
                        OffsetY = Setup.StageScopeSpacingY
                    Else
                        Offset = Setup.StageAFMSpacingX
                        OffsetY = Setup.StageAFMSpacingY
                    End If

                    Select Case AxisParameters(StageToAxis("T")).StageController
                        Case "X Axis"
                            LastX = MoveStage("T", Offset, Velocity, False, True, False, True)
                            If Offset <> 0 Then
                                If Abs(LastX / Offset) > 0.75 Then
                                    ' The zero-reference test is the reverse of CommandJumpLeft's.
                                    ' Example: Offset 20, LastX 19.5 (ratio 0.975) with a
                                    ' non-indenter reference stores 20 - 19.5 = 0.5. With an
                                    ' indenter reference it stores 19.5.
                                    If State.StageZeroReference <> "Indenter" Then
                                        State.CurrentX0 = Offset - LastX
                                    Else
                                        State.CurrentX0 = LastX
                                    End If
                                    ' The station name is taken from the option buttons at the
                                    ' moment of arrival.
                                    If optScope.Checked = True Then
                                        Setup.StageLocation = "Scope"
                                    Else
                                        Setup.StageLocation = "AFM"
                                    End If
                                    ' In this branch Y moves only after the T move reached 75% of
                                    ' its offset.
                                    LastY = MoveStage("Y", OffsetY, Velocity, False, True, False, True)
                                    If OffsetY <> 0 Then
                                        If Abs(LastY / OffsetY) > 0.75 Then
                                            If State.StageZeroReference <> "Indenter" Then
                                                State.CurrentY0 = OffsetY - LastY
                                            Else
                                                State.CurrentY0 = LastY
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Case "Y Axis"
                            ' The T move uses the Y spacing here, and StageLocation is set only if
                            ' it passes the 75% test.
                            LastY = MoveStage("T", OffsetY, Velocity, False, True, False, True)
                            If OffsetY <> 0 Then
                                If Abs(LastY / OffsetY) > 0.75 Then
                                    If State.StageZeroReference <> "Indenter" Then
                                        State.CurrentY0 = OffsetY - LastY
                                    Else
                                        State.CurrentY0 = LastY
                                    End If
                                    If optScope.Checked = True Then
                                        Setup.StageLocation = "Scope"
                                    Else
                                        Setup.StageLocation = "AFM"
                                    End If
                                End If
                                ' X moves whenever OffsetY is nonzero, regardless of how far the T
                                ' move got.
                                LastX = MoveStage("X", Offset, Velocity, False, True, False, True)
                                If Offset <> 0 Then
                                    If Abs(LastX / Offset) > 0.75 Then
                                        If State.StageZeroReference <> "Indenter" Then
                                            State.CurrentX0 = Offset - LastX
                                        Else
                                            State.CurrentX0 = LastX
                                        End If
                                    End If
                                End If
                            End If
                        Case Else
                            ' The T offset goes to CurrentT0, and the Y move below follows whether
                            ' or not T arrived.
                            LastT = MoveStage("T", Offset, Velocity, False, True, False, True)
                            If Offset <> 0 Then
                                If Abs(LastT / Offset) > 0.75 Then
                                    If State.StageZeroReference <> "Indenter" Then
                                        State.CurrentT0 = Offset - LastT
                                    Else
                                        State.CurrentT0 = LastT
                                    End If
                                    If optScope.Checked = True Then
                                        Setup.StageLocation = "Scope"
                                    Else
                                        Setup.StageLocation = "AFM"
                                    End If
                                End If
                                LastY = MoveStage("Y", OffsetY, Velocity, False, True, False, True)
                                If OffsetY <> 0 Then
                                    If Abs(LastY / OffsetY) > 0.75 Then
                                        If State.StageZeroReference <> "Indenter" Then
                                            State.CurrentY0 = OffsetY - LastY
                                        Else
                                            State.CurrentY0 = LastY
                                        End If
                                    End If
                                End If
                            End If
                    End Select
                Else
                    ' No stage motion happens here, but the controls are re-enabled and the
                    ' parameters saved below.
                    DisplayMessage("No motorised T axis", 0, "Attention")
                End If

                'Enable buttons
                For Index = 0 To Me.Controls.Count - 1
                    Me.Controls.Item(Index).Enabled = True
                Next Index

                State.JoystickEnabled = True

            End If

            ' Also reached when the stage was already at a station, after the refusal message.
            SetButtonPermissions(False)

            SaveInstrumentParameters(State.TestINIFile, False)

        End If

    End Sub

    ''' <summary>
    ''' Switching the option to AFM while at the scope moves the stage between the stations after
    ''' confirmation. While at the indenter it only records the next jump target.
    ''' </summary>
    Private Sub optAFM_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles optAFM.CheckedChanged

        Dim Index As Integer
        Dim DistanceAFMToScopeX, DistanceAFMToScopeY, Velocity, Response As Single

        ' Ignored while the form is being set up, so loading the option state causes no prompt or
        ' motion.
        If IsInitializing Then Exit Sub

        ' eventSender is typed Object, so reading Checked relies on late binding, which Option
        ' Strict Off permits.
        If eventSender.Checked Then
            ' At the indenter no stage moves. Only the target for a later jump is recorded.
            If Setup.StageLocation = "Indenter" Then State.JumpTarget = "AFM"
            ' If the user answers anything but Yes, nothing moves and the AFM option stays
            ' checked.
            If Setup.StageLocation = "Scope" Then

                'Confirm that user wishes to move the specimen
                If DisplayMessage("Move to AFM position? ", 4, "Attention") = vbYes Then

                    'Disable buttons
                    For Index = 0 To Me.Controls.Count - 1
                        Me.Controls.Item(Index).Enabled = False
                    Next Index
                    State.JoystickEnabled = False

                    Response = 0

                    'Move the specimen stage
                    If AxisParameters(StageToAxis("T")).StageController <> "(None)" Then

                        Velocity = AxisParameters(StageToAxis("T")).ServoTime

                        ' Both stations are measured from the indenter, so the difference is the
                        ' step between them. Example: AFM spacing 30 and scope spacing 10 give a
                        ' step of 20 toward the AFM.
                        DistanceAFMToScopeX = Setup.StageAFMSpacingX - Setup.StageScopeSpacingX
                        DistanceAFMToScopeY = Setup.StageAFMSpacingY - Setup.StageScopeSpacingY

                        ' The "X Axis" and "Y Axis" branches are identical: both move X and Y.
                        ' Only the default branch moves T in place of X.
                        Select Case AxisParameters(StageToAxis("T")).StageController
                            Case "X Axis"
                                ' The value returned by MoveStage is added to the existing zero
                                ' offset, so offsets accumulate across station-to-station moves.
                                State.CurrentX0 = State.CurrentX0 + MoveStage("X", DistanceAFMToScopeX, Velocity, False, True, False, True)
                                State.CurrentY0 = State.CurrentY0 + MoveStage("Y", DistanceAFMToScopeY, Velocity, False, True, False, True)
                            Case "Y Axis"
                                State.CurrentX0 = State.CurrentX0 + MoveStage("X", DistanceAFMToScopeX, Velocity, False, True, False, True)
                                State.CurrentY0 = State.CurrentY0 + MoveStage("Y", DistanceAFMToScopeY, Velocity, False, True, False, True)
                            Case Else
                                State.CurrentT0 = State.CurrentT0 + MoveStage("T", DistanceAFMToScopeX, Velocity, False, True, False, True)
                                State.CurrentY0 = State.CurrentY0 + MoveStage("Y", DistanceAFMToScopeY, Velocity, False, True, False, True)
                        End Select

                        ' Unlike the jump commands, no 75% arrival test is applied. The location
                        ' becomes AFM once the moves return.
                        Setup.StageLocation = "AFM"

                    Else
                        DisplayMessage("No motorised T axis", 0, "Attention")
                    End If

                    'Enable buttons
                    For Index = 0 To Me.Controls.Count - 1
                        Me.Controls.Item(Index).Enabled = True
                    Next Index
                    State.JoystickEnabled = True

                    'Update display
                    SetButtonPermissions(False)

                    'Save parameters
                    SaveInstrumentParameters(State.TestINIFile, False)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirror of optAFM_CheckedChanged. It moves from the AFM to the scope after confirmation, or
    ''' records the scope as the jump target while at the indenter.
    ''' </summary>
    Private Sub optScope_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles optScope.CheckedChanged

        Dim Index As Integer
        Dim DistanceScopeToAFMX, DistanceScopeToAFMY, Velocity, Response As Single

        If IsInitializing Then Exit Sub

        If eventSender.Checked Then
            ' At the indenter no stage moves. Only the target for a later jump is recorded.
            If Setup.StageLocation = "Indenter" Then State.JumpTarget = "Scope"
            If Setup.StageLocation = "AFM" Then

                'Confirm that user wishes to move the specimen
                If DisplayMessage("Move to scope position? ", 4, "Attention") = vbYes Then

                    'Disable buttons
                    For Index = 0 To Me.Controls.Count - 1
                        Me.Controls.Item(Index).Enabled = False
                    Next Index
                    State.JoystickEnabled = False

                    Response = 0

                    'Move the specimen stage
                    If AxisParameters(StageToAxis("T")).StageController <> "(None)" Then
                        ' The sign is reversed from optAFM. Example: scope spacing 10 and AFM
                        ' spacing 30 give a step of -20 back toward the scope.
                        DistanceScopeToAFMX = Setup.StageScopeSpacingX - Setup.StageAFMSpacingX
                        DistanceScopeToAFMY = Setup.StageScopeSpacingY - Setup.StageAFMSpacingY

                        Velocity = AxisParameters(StageToAxis("T")).ServoTime

                        Select Case AxisParameters(StageToAxis("T")).StageController
                            Case "X Axis"
                                State.CurrentX0 = State.CurrentX0 + MoveStage("X", DistanceScopeToAFMX, Velocity, False, True, False, True)
                                State.CurrentY0 = State.CurrentY0 + MoveStage("Y", DistanceScopeToAFMY, Velocity, False, True, False, True)
                            Case "Y Axis"
                                State.CurrentX0 = State.CurrentX0 + MoveStage("X", DistanceScopeToAFMX, Velocity, False, True, False, True)
                                State.CurrentY0 = State.CurrentY0 + MoveStage("Y", DistanceScopeToAFMY, Velocity, False, True, False, True)
                            Case Else
                                ' With T as its own axis, the X-direction step is applied to T and
                                ' accumulated in CurrentT0.
                                State.CurrentT0 = State.CurrentT0 + MoveStage("T", DistanceScopeToAFMX, Velocity, False, True, False, True)
                                State.CurrentY0 = State.CurrentY0 + MoveStage("Y", DistanceScopeToAFMY, Velocity, False, True, False, True)
                        End Select

                        ' The location becomes Scope once the moves return, without checking how
                        ' far they travelled.
                        Setup.StageLocation = "Scope"

                    Else
                        DisplayMessage("No motorised T axis", 0, "Attention")
                    End If

                    'Enable buttons
                    For Index = 0 To Me.Controls.Count - 1
                        Me.Controls.Item(Index).Enabled = True
                    Next Index
                    State.JoystickEnabled = True

                    'Update display
                    SetButtonPermissions(False)

                    'Save parameters
                    SaveInstrumentParameters(State.TestINIFile, False)

                End If
            End If
        End If

    End Sub


End Class
