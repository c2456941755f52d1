' Moves, reads, stops, resets and checks limits for up to four stage axes in AxisParameters(0 to
' 3), routing each request to the card routine chosen by the axis's StageController string.
' StageToAxis turns stage letters into indices, and an axis whose controller reads "X Axis", "Y
' Axis" or "Z Axis" borrows the card and index of that stage. MoveStage converts microns to steps
' and hands hardware moves to JogMotion, which starts them with StartAxisMotion, polls limits,
' panic and contact, and ends them with StopAxisMotion. Without hardware, moves add microns to
' SimulatedPosition. InitialiseStageMotion writes the limit masks and directions these routines
' read.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Imports NationalInstruments.DAQmx
Imports NationalInstruments

Module mod_AxisIO

    ' Module that deals with axis move commands

    ' Simulated axis counts in microns, one per axis, read as the card's counts are
    Private SimulatedPosition(3) As Single

    ''' <summary>
    ''' Takes the stage to one layout point. The steps run in this order: an optional Z move by the
    ''' clearance distance, a Z move to the largest row-3 height in garrLayout, relative X and Y
    ''' moves to the map coordinates, and then either an offset surface search (AutoFind) or a Z
    ''' move to MapFileZ. The result stays True unless SurfaceFind reports failure. MoveStage clears
    ''' gblProcessCancelled on entry, so the cancel checks between steps only see a cancel raised
    ''' during the move just made.
    ''' </summary>
    Public Function LayoutFileMove(ByRef IndentNumber As Integer, ByRef MapFileX As Single, ByRef MapFileY As Single, ByRef MapFileZ As Single, ByRef AutoFind As Boolean, ByRef Verbose As Boolean) As Boolean
        ' Routine to move from start position of map to next, this routine should check the current position of the axes and move according to that

        Dim StartY As Single, StartX As Single
        Dim IndentersUsed() As Integer
        Dim I As Integer

        LayoutFileMove = True
        ' Marks the software as busy for the whole sequence. The activity is set back to "Idle" at
        ' the end, even when the surface search has failed.
        State.SoftwareCurrentActivity = "LayoutMove"

        If AutoFind = True Then
            ' The clearance move is relative, like every MoveStage distance, and it runs before
            ' any X or Y travel. SetPID is True, so the Z axis's first PID set is written to its
            ' card before the move starts.
            MoveStage("Z", Test.PositionZClearance, AxisParameters(StageToAxis("Z")).ServoTime, False, True, AxisParameters(StageToAxis("Z")).ActiveFeedback, False)
            Setup.HeadPosition = "Clearance"
            LogActivity("Head position: " & Setup.HeadPosition, False, False, False, State.LogTextColour)
        End If

        ' The sentinels start far apart so the first column replaces both. After the loop StartY
        ' holds the largest and StartX the smallest row-3 value over columns 1 to UBound. Column 0
        ' is not scanned. Example: values 80, 120 and 95 give StartY 120 and StartX 80.
        StartY = -1000000.0#
        StartX = 1000000.0#
        For I = 1 To UBound(garrLayout, 2)
            If garrLayout(3, I) > StartY Then StartY = garrLayout(3, I)
            If garrLayout(3, I) < StartX Then StartX = garrLayout(3, I)
        Next I

        ' Z moves to the largest height when the row-3 values differ or the current Z is below it.
        ' MoveStage takes a relative distance, so the present Z is taken off the height.
        If StartY <> StartX Or State.CurrentZ < StartY Then
            ' Worked example: with StartY 120 and CurrentZ 50, Z moves +70 microns. This move uses
            ' Z's ActiveFeedback setting as FeedBackMode, while the X and Y moves below pass
            ' False.
            MoveStage("Z", StartY - State.CurrentZ, AxisParameters(StageToAxis("Z")).ServoTime, False, True, AxisParameters(StageToAxis("Z")).ActiveFeedback, True)
        End If

        If gblProcessCancelled = False Then
            State.PreviousX = State.CurrentX
            ' PreviousX is stored before the move so the shortfall check at the end can compare
            ' travel with request. The absolute map target is made relative here: CurrentX 200 and
            ' MapFileX 500 give a +300 micron move.
            Call MoveStage("X", MapFileX - State.CurrentX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
        End If

        If gblProcessCancelled = False Then
            State.PreviousY = State.CurrentY
            ' CurrentY is up to date here because MoveStage re-reads X, Y and Z from the stage
            ' after every move, including the X move just made.
            Call MoveStage("Y", MapFileY - State.CurrentY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
        End If

        If gblProcessCancelled = False Then
            If AutoFind = True Then
                ' Move away from edge to find surface (only in X or Y)
                If Test.PositionDirection = "Left" Or Test.PositionDirection = "Right" Or Test.PositionMethod = "Map" Then
                    ' The offset axis depends on the approach direction. Left or Right shifts Y,
                    ' Forward or Back shifts X, and the "Map" method shifts both. The same offsets
                    ' are undone with the opposite sign only when SurfaceFind succeeds. On failure
                    ' the head is left at the offset point and the function returns False.
                    Call MoveStage("Y", Test.PositionOffsetAutoFind, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                End If
                If Test.PositionDirection = "Forward" Or Test.PositionDirection = "Back" Or Test.PositionMethod = "Map" Then
                    Call MoveStage("X", Test.PositionOffsetAutoFind, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                End If
                ' The surface search runs at the offset point using the stage working distance.
                ' Its result decides whether the offsets are reversed or the whole move is
                ' reported as failed.
                If SurfaceFind(Setup.StageWorkingDistance, "WorkingD") = True Then
                    If Test.PositionDirection = "Left" Or Test.PositionDirection = "Right" Or Test.PositionMethod = "Map" Then
                        Call MoveStage("Y", -Test.PositionOffsetAutoFind, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                    End If
                    If Test.PositionDirection = "Forward" Or Test.PositionDirection = "Back" Or Test.PositionMethod = "Map" Then
                        Call MoveStage("X", -Test.PositionOffsetAutoFind, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                    End If
                Else
                    LayoutFileMove = False
                End If
            Else
                If AxisParameters(StageToAxis("X")).StageController <> "Z Axis" And AxisParameters(StageToAxis("Y")).StageController <> "Z Axis" Then
                    ' The Z move to MapFileZ is made only when neither the X nor the Y axis is
                    ' routed to the Z card through a "Z Axis" alias. Like the other moves it is
                    ' relative, so MapFileZ minus CurrentZ is the distance moved.
                    Call MoveStage("Z", MapFileZ - State.CurrentZ, AxisParameters(StageToAxis("Z")).ServoTime, False, True, False, True)
                End If
            End If
        End If

        ' Z is halted with a kill and no backlash step after every branch, including a cancelled
        ' sequence or a failed search, before the travel checks run.
        Call StopStageMovement("Z", True, False)

        ' If y doesn't move as much as requested
        If PercentChange(State.CurrentY - State.PreviousY, MapFileY - State.PreviousY) < -0.1 Then
            ' PreviousY was stored before the Y move, so this compares the distance moved with the
            ' distance to the map target. No move requested gives 999 and no warning.
            Call LogActivity("Warning, Y stage did not move as expected. ", False, False, False, Color.Red)
        End If

        ' If x doesn't move as much as requested
        If PercentChange(State.CurrentX - State.PreviousX, MapFileX - State.PreviousX) < -0.1 Then
            ' Same test as for Y. PreviousX was taken before the X move, and CurrentX was re-read
            ' by each later MoveStage call.
            Call LogActivity("Warning, X stage did not move as expected. ", False, False, False, Color.Red)
        End If

        ' Every path through the function reaches this reset, so the activity never stays at
        ' "LayoutMove".
        State.SoftwareCurrentActivity = "Idle"

    End Function

    ''' <summary>
    ''' Moves one stage by a relative distance in microns and returns the distance reported. On
    ''' hardware that is the count JogMotion actually moved times StepSize, which is 0 for a
    ''' "(None)" controller. In simulation it is the requested microns. The instrument timer is
    ''' paused for the move, and State.CurrentX, CurrentY and CurrentZ are refreshed from the stage
    ''' afterwards on both paths.
    ''' </summary>
    Public Function MoveStage(ByRef StageToMove As String, ByVal Microns As Single, ByVal ServoTime As Single, ByRef DisableCollisionCheck As Boolean, ByRef SetPID As Boolean, ByRef FeedBackMode As Boolean, ByVal RecordSteps As Boolean) As Single
        ' Initiates motion of stage at particular speed
        ' (-) stepsmove = --> towards motor
        ' (+) stepsmove = <-- away from motor

        ' Return as stage position

        Dim AxisNumber As Short
        Dim StepsToMove As Integer, JogMoveSteps As Integer, MoveTime As Integer
        Dim PreviousZero As Single
        Dim ServoActive As Boolean

        StepsToMove = 0
        JogMoveSteps = 0
        MoveTime = 10

        MoveStage = 0
        ' StageToAxis returns 0 for a letter it cannot match, so an unknown stage acts on axis 0.
        AxisNumber = StageToAxis(StageToMove)
        MoveTime = AxisParameters(AxisNumber).Backlash

        ServoActive = False
        ' Both cancel flags are cleared on entry, so a cancel raised before this call does not
        ' stop the move. Only a cancel set during the move, through DoEvents in the loops, can end
        ' it early.
        gblProcessCancelled = False
        gblUserCancelled = False

        If AxisParameters(AxisNumber).StepSize <> 0 Then
            ' Assigning a Single to an Integer rounds to nearest, with halves going to the even
            ' value. Example: 25 microns at a 0.1 micron step gives 250 steps, and 0.25 microns
            ' gives 2.5, which becomes 2.
            StepsToMove = Microns / AxisParameters(AxisNumber).StepSize
        Else
            ' A zero StepSize is reported and the move goes ahead with 0 steps. On hardware
            ' JogMotion then does no stepping. In simulation the microns are still added to the
            ' count below.
            Call DisplayMessage("Problem with stage parameters: " & AxisParameters(AxisNumber).StepSize, 0, "Error")
            StepsToMove = 0
        End If


        ' ServoActive records whether this call actually stopped the timer. It is re-enabled at
        ' the end only in that case, so a timer that was already off stays off.
        If frmMainMenu.tmrInstrument.Enabled = True Then
            Call InstrumentTimer("Disabled")
            ServoActive = (frmMainMenu.tmrInstrument.Enabled = False)
        End If

        ' ****************************************************
        If Setup.InstrumentHardwareFitted = True Then
            ' ****************************************************

            ' STAGE TO MOVE, # OF STEPS TO MOVE, MOVE TIME, FEEDBACK MODE (TRUE OR FALSE)
            If gblProcessCancelled = False Then

                ' An axis with controller "(None)" gets no card calls and reports 0 microns moved.
                If AxisParameters(AxisNumber).StageController <> "(None)" Then
                    If SetPID = True Then
                        ' The first PID set (RPM, rpsps, KP, KI, KD, ILimit, StepWait) is loaded
                        ' before the jog. JogMotion may switch to the second set near the target,
                        ' and this call puts the first set back for the next move.
                        Call SetAxisParameters(AxisNumber, AxisParameters(AxisNumber).RPM, AxisParameters(AxisNumber).rpsps, AxisParameters(AxisNumber).KP, AxisParameters(AxisNumber).KI, AxisParameters(AxisNumber).KD, AxisParameters(AxisNumber).ILimit, AxisParameters(AxisNumber).StepWait)
                    End If
                    ' JogMotion returns counts moved from the start position. Multiplying by
                    ' StepSize gives the microns travelled, which can fall short of the request
                    ' after a limit, contact, stall, timeout or cancel.
                    JogMoveSteps = JogMotion(StageToMove, AxisNumber, StepsToMove, ServoTime, DisableCollisionCheck, FeedBackMode, RecordSteps)
                    MoveStage = JogMoveSteps * AxisParameters(AxisNumber).StepSize
                Else
                    MoveStage = 0
                End If
            End If
            ' ****************************************************
        Else
            ' ****************************************************
            ' Software Simulation
            ' ****************************************************
            If StepsToMove <> 0 Then

                ' StageActive is raised only while the simulated progress runs, matching what
                ' StartAxisMotion and StopAxisMotion do for real moves.
                AxisParameters(StageToAxis(StageToMove)).StageActive = True

                ' The greater-than-5 test keeps the loop step away from zero. CInt(5 / 10) rounds
                ' 0.5 to 0, and a zero For step would never advance. Example: 250 steps use step
                ' 25, visiting 0, 25 and so on up to 250. That is 11 passes, about 0.55 s with the
                ' waits. Negative moves count down with a negative step.
                If (Math.Abs(StepsToMove) > 5) = True Then
                    For JogMoveSteps = 0 To StepsToMove Step CInt(StepsToMove / 10)

                        ' Display continuos position
                        Call ShowProgress(Minimum(StepsToMove, 0), JogMoveSteps, Maximum(0, StepsToMove), 0, 0, StageToMove & " Axis movement", "Position: " & VB6.Format(CStr((JogMoveSteps / StepsToMove) * Microns), "########0.0") & " um", "", False)

                        ' The short wait and DoEvents pace the display and let the interface set a
                        ' cancel flag. That flag ends only the animation: the full distance is
                        ' still added to the simulated count below.
                        Call Wait(0.05)

                        ' Allow other software to operate
                        Application.DoEvents()

                        If gblProcessCancelled = True Or gblUserCancelled = True Then Exit For
                    Next JogMoveSteps

                    Call ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
                End If

                ' Stop motion
                AxisParameters(StageToAxis(StageToMove)).StageActive = False
            End If


            ' A simulated move adds the requested distance to the axis count, as the card does;
            ' ReadStagePosition takes the zero offset off once. Example: count 100, move 50, X0 20
            ' reads 130.
            SimulatedPosition(AxisNumber) = SimulatedPosition(AxisNumber) + Microns
            ' T is read back here because the common refresh after both paths updates only X, Y
            ' and Z.
            If StageToMove = "T" Then State.CurrentT = ReadStagePosition("T")

            ' The simulated result is always the requested distance, even if the animation was cut
            ' short.
            MoveStage = Microns

            ' On the hardware path JogMotion sets StageStatus to "Idle" itself, so only the
            ' simulation needs it here.
            State.StageStatus = "Idle"

            ' ****************************************************
        End If
        ' ****************************************************

        ' Code to give actual movement if backlash was used which may have caused the movement to be different
        ' Read stage coordinate
        State.CurrentX = ReadStagePosition("X")
        ' This refresh runs on both paths. A caller such as LayoutFileMove can then use CurrentX,
        ' CurrentY and CurrentZ as the position after the move, whichever axis moved.
        State.CurrentY = ReadStagePosition("Y")
        State.CurrentZ = ReadStagePosition("Z")

        ' The timer is re-enabled only when this call had disabled it.
        If ServoActive = True Then Call InstrumentTimer("Enabled")


    End Function

    ''' <summary>
    ''' Returns the position of a stage in microns relative to its zero offset. On hardware this is
    ''' the polarity-corrected count from ReadAxisPosition times StepSize, minus the matching State
    ''' offset. In simulation it is SimulatedPosition minus the offset. A letter other than X, Y, Z
    ''' or T matches no case and returns 0.
    ''' </summary>
    Public Function ReadStagePosition(ByRef StageToRead As String) As Single
        ' Routine to read the present position of the stage
        ' Return as stage position in microns
        ' CONTROL AXIS, (1)=X,(2)=Y etc...

        Dim PresentPosition As Single
        Dim AxisNumber As Short

        ' StageToAxis never returns a negative index. An unknown letter therefore passes the check
        ' below as axis 0, and the Select on the letter then leaves the result at 0.
        AxisNumber = StageToAxis(StageToRead)
        PresentPosition = 0

        ' ****************************************************
        If Setup.InstrumentHardwareFitted = True Then
            ' ****************************************************

            If AxisNumber >= 0 Then

                Select Case StageToRead

                    Case "X"
                        ' Example: 1200 counts at 0.5 microns per step with CurrentX0 at 100 gives
                        ' 1200 * 0.5 - 100 = 500 microns.
                        PresentPosition = (ReadAxisPosition(AxisNumber) * AxisParameters(AxisNumber).StepSize) - State.CurrentX0

                    Case "Y"
                        PresentPosition = (ReadAxisPosition(AxisNumber) * AxisParameters(AxisNumber).StepSize) - State.CurrentY0

                    Case "Z"
                        PresentPosition = (ReadAxisPosition(AxisNumber) * AxisParameters(AxisNumber).StepSize) - State.CurrentZ0

                    Case "T"
                        PresentPosition = (ReadAxisPosition(AxisNumber) * AxisParameters(AxisNumber).StepSize) - State.CurrentT0

                End Select
            End If

            ' ****************************************************
        Else
            ' ****************************************************
            ' Software Simulation

            Select Case StageToRead
                Case "X"
                    ' SimulatedPosition is indexed by axis number, not letter, so two stages
                    ' mapped to the same index share one simulated count.
                    PresentPosition = SimulatedPosition(AxisNumber) - State.CurrentX0

                Case "Y"
                    PresentPosition = SimulatedPosition(AxisNumber) - State.CurrentY0

                Case "Z"
                    PresentPosition = SimulatedPosition(AxisNumber) - State.CurrentZ0

                Case "T"
                    PresentPosition = SimulatedPosition(AxisNumber) - State.CurrentT0

            End Select
        End If

        ReadStagePosition = PresentPosition

        ' ****************************************************
    End Function

    ''' <summary>
    ''' Starts a hardware move and returns without waiting for it to finish. Microns become steps
    ''' with Math.Round, so 2.5 steps becomes 2 under its round-half-to-even default. In simulation
    ''' nothing moves.
    ''' </summary>
    Public Function StartStageMovement(ByRef StageToMove As String, ByRef Microns As Single, ByVal CountTheSteps As Boolean) As Boolean
        ' Command to move stage
        ' (-) stepsmove = --> towards motor
        ' (+) stepsmove = <-- away from motor

        Dim StepsToMove As Integer

        StepsToMove = 0

        ' ****************************************************
        If Setup.InstrumentHardwareFitted = True Then
            ' ****************************************************

            StepsToMove = Math.Round(Microns / AxisParameters(StageToAxis(StageToMove)).StepSize)

            ' StartAxisMotion records the target, direction and StageActive on the axis. Polling
            ' the move and calling StopStageMovement are left to the caller.
            Call StartAxisMotion(StageToAxis(StageToMove), StepsToMove, CountTheSteps)

            ' ****************************************************
        Else
            ' ****************************************************
            ' Software Simulation

            ' ****************************************************
        End If

    End Function

    ''' <summary>
    ''' Stops one stage while the instrument timer is paused, using the same ServoActive pattern as
    ''' MoveStage, and returns True in every case. In simulation no stop is issued. WithBacklash
    ''' defaults to False, so callers that omit it get a plain stop.
    ''' </summary>
    Public Function StopStageMovement(ByRef StageToStop As String, ByRef KillMotion As Boolean, Optional ByVal WithBacklash As Boolean = False) As Boolean
        ' Routine to stop specified stage

        Dim ServoActive As Boolean

        StopStageMovement = True

        If frmMainMenu.tmrInstrument.Enabled = True Then
            Call InstrumentTimer("Disabled")
            ServoActive = (frmMainMenu.tmrInstrument.Enabled = False)
        End If

        If Setup.InstrumentHardwareFitted = True Then
            ' StopAxisMotion adds a backlash step only when WithBacklash is True and the travel
            ' direction differs from the previous stop.
            Call StopAxisMotion(StageToAxis(StageToStop), KillMotion, WithBacklash)
        Else
        End If

        If ServoActive = True Then Call InstrumentTimer("Enabled")
    End Function
    ''' <summary>
    ''' Zeroes a stage's coordinates and returns True in every case. On hardware only the named
    ''' stage is reset on its card and in State. In simulation all four stages' previous, current
    ''' and offset values and the simulated counts are cleared together, whatever stage is named.
    ''' For X and Y, and in every simulated call, StageZeroReference takes Setup.StageLocation.
    ''' </summary>
    Public Function ResetStageMovement(ByRef StageToStop As String) As Boolean
        ' Routine to reset specified stage

        ResetStageMovement = True

        If Setup.InstrumentHardwareFitted = True Then
            ' ResetAxisMovement also clears the axis's stored TargetPosition before the card is
            ' reset.
            Call ResetAxisMovement(StageToAxis(StageToStop))

            ' Update zero coordinate
            Select Case StageToStop
                Case "X"
                    State.CurrentX = 0
                    State.CurrentX0 = 0
                    ' Only X and Y resets record the zero reference. Z and T resets leave
                    ' StageZeroReference as it was.
                    State.StageZeroReference = Setup.StageLocation
                Case "Y"
                    State.CurrentY = 0
                    State.CurrentY0 = 0
                    State.StageZeroReference = Setup.StageLocation
                Case "Z"
                    State.CurrentZ = 0
                    State.CurrentZ0 = 0
                Case "T"
                    State.CurrentT = 0
                    State.CurrentT0 = 0
            End Select
        Else
            ' For telescope sim 05/05/2008
            State.PreviousX = 0
            State.PreviousY = 0
            State.PreviousZ = 0
            State.PreviousT = 0

            State.CurrentX = 0
            State.CurrentY = 0
            State.CurrentZ = 0
            State.CurrentT = 0

            State.CurrentX0 = 0
            State.CurrentY0 = 0
            State.CurrentZ0 = 0
            State.CurrentT0 = 0
            ' ReDim without Preserve recreates four zero entries. ReadStagePosition then returns 0
            ' for every simulated stage.
            ReDim SimulatedPosition(3)
            State.StageZeroReference = Setup.StageLocation
        End If
    End Function

    ''' <summary>
    ''' Returns the limit-switch byte for a stage, or 0 in simulation. With StageIgnoreLimits set,
    ''' only Z is still read from the card. The byte carries the masks written by
    ''' InitialiseStageMotion.
    ''' </summary>
    Public Function CheckStageLimits(ByRef StageToCheck As String) As Byte
        ' Routine to check the stage limits
        ' Byte returned = limit switch byte returned

        CheckStageLimits = 0

        ' The condition reads the card when limits are not ignored or when the stage is Z.
        If Setup.InstrumentHardwareFitted = True Then
            ' Check stage limit switch (unless ignore is chosen unless its committed to Z (the z axis is active by default)
            If Setup.StageIgnoreLimits = False Or StageToCheck = "Z" Then
                ' Check stage limit switch
                CheckStageLimits = CheckAxisLimits(StageToAxis(StageToCheck))
            End If

        Else
            ' Software simulation
        End If

    End Function

    ''' <summary>
    ''' Polls the panic input and stops and resets all four stages when it is active. Only the first
    ''' application case, with a fitted Z controller and a customer number other than the one
    ''' excluded, reads the input. State.PANICSWITCH latches True after the first detection and is
    ''' cleared when a later poll finds the input inactive. JogMotion acts on that latch. The return
    ''' value is True only on the detection that shows the message.
    ''' </summary>
    Public Function CheckPanicSwitch() As Boolean
        ' Routine to check if the panic switch has been activated before all the counts have been issued

        Dim PanicSwitchActive As Boolean

        CheckPanicSwitch = False
        PanicSwitchActive = False

        ' With StageIgnorePanic set nothing is read and State.PANICSWITCH keeps its last value.
        If Setup.StageIgnorePanic = False Then
            If Setup.InstrumentHardwareFitted = True Then
                ' ****************************************************

                Select Case Setup.SoftwareApplication
                    Case "UMIS"
                        ' The panic input is read from the Z axis's card only when a Z controller
                        ' is configured and the customer number differs from "95A3".
                        If AxisParameters(StageToAxis("Z")).StageController <> "(None)" And Setup.CustomerNumber <> "95A3" Then
                            ' code commented out during project 95A3, change to check for panic switch disabled check
                            If CheckPanic_STE(StageToAxis("Z")) = True Then PanicSwitchActive = True
                        End If

                    ' These application values, and any others, never report the panic input as
                    ' active.
                    Case "IBIS", "MFR"

                    Case Else

                End Select

                ' ****************************************************
                If PanicSwitchActive = True Then
                    ' The timer is paused while the stages are stopped and reset, and re-enabled
                    ' afterwards in every case, even if it was off before. Each stage is killed
                    ' and then reset. The reset zeroes its current position and offset, so
                    ' coordinates after a panic count from where the stages stopped.
                    Call InstrumentTimer("Disabled")

                    ' Stop all stages
                    Call StopStageMovement("X", True, False)
                    Call StopStageMovement("Y", True, False)
                    Call StopStageMovement("Z", True, False)
                    Call StopStageMovement("T", True, False)

                    ' Reset all stages
                    Call ResetStageMovement("X")
                    Call ResetStageMovement("Y")
                    Call ResetStageMovement("Z")
                    Call ResetStageMovement("T")

                    ' While the latch is already set, repeated polls skip the message and return
                    ' False. The stages are still stopped and reset on each poll that sees the
                    ' input active.
                    If State.PANICSWITCH = False Then
                        ' Panic switch activated not due to a slowdown requirement, therefore not at steady state 
                        If State.SoftwareSecurityAccess = "Admin" Then
                            ' For Admin access the latch and the True result are set only when the
                            ' message returns Ok. Any other answer leaves the latch False, so the
                            ' next poll shows the message again.
                            If DisplayMessage("Panic switch activated." & Chr(13) & Chr(10) & "Press OK (Motion will remain stopped).", 0, "Attention") = MsgBoxResult.Ok Then
                                CheckPanicSwitch = True
                                ' owerride to debugging reasons
                                State.PANICSWITCH = True
                            End If
                        Else
                            ' Other access levels get the message, the True result and the latch,
                            ' whatever the answer.
                            Call DisplayMessage("Panic switch activated. All motion stopped." & Chr(13) & Chr(10) & "Press OK (Motion will remain stopped).", 0, "Attention")
                            ' Set signal that tells the software not to continue
                            CheckPanicSwitch = True
                            ' owerride to debugging reasons
                            State.PANICSWITCH = True
                        End If
                    End If

                    ' Allow software to operate
                    Call InstrumentTimer("Enabled")
                Else
                    ' An inactive input clears the latch, so JogMotion can move again on its next
                    ' call.
                    State.PANICSWITCH = False
                End If

                ' ****************************************************
            Else
                ' ****************************************************
                ' Software Simulation

                ' ****************************************************
            End If
            ' ****************************************************

        End If



    End Function
    ''' <summary>
    ''' Searches AxisParameters(0 to 3) for the first axis whose Stage matches the letter. If two
    ''' axes carry the same letter, the lower index wins. No match returns 0, which callers cannot
    ''' tell apart from a real match on axis 0.
    ''' </summary>
    Public Function StageToAxis(ByRef Stage As String) As Short
        ' Routine to convert a stage to a motion card address
        Dim Axis As Short

        StageToAxis = 0

        For Axis = 0 To 3
            If AxisParameters(Axis).Stage = Stage Then
                StageToAxis = Axis
                Exit For
            End If
        Next Axis
    End Function

    ''' <summary>
    ''' Sets up the motion cards in two passes over axes 0 to 3. The first pass runs each card
    ''' initialiser, and ErrorString collects ";"-joined names of controllers already set up so a
    ''' later axis naming one is skipped. The second pass runs the per-axis motion initialiser,
    ''' writes limit masks and clears positions and directions. The result is the value from the
    ''' last initialiser called. It stays False if the second pass is skipped, or if it exits before
    ''' any axis assigns it. All four stages are then kill-stopped.
    ''' </summary>
    Public Function InitialiseStageMotion() As Boolean
        ' Function to initialise control card, CardAddress indicates array of card addresses

        Dim Axis As Short
        Dim ErrorString As String


        InitialiseStageMotion = False

        ' The cancel and error flags are cleared first so the early-exit checks react only to
        ' failures raised by these initialisers.
        gblProcessCancelled = False

        State.StageError = False
        State.StageStatus = "Idle"

        ' Initialise the stage parameters
        ErrorString = ""
        ' Target, current and start counts are cleared before any card is touched, and are cleared
        ' again per axis in the second pass.
        For Axis = 0 To 3
            ' Set the step index to 0
            AxisParameters(Axis).TargetPosition = 0
            AxisParameters(Axis).CurrentPosition = 0
            AxisParameters(Axis).StartPosition = 0

            ' Check if this card has been mentioned
            If InStr(1, ErrorString, AxisParameters(Axis).StageController) = 0 Then
                ' All FLEX-family strings and "STN-R" share one card initialiser. Only the axis's
                ' own string is recorded, so a different variant on a later axis runs this
                ' initialiser again.
                If AxisParameters(Axis).StageController = "FLEX-S" Or AxisParameters(Axis).StageController = "FLEX-N" Or AxisParameters(Axis).StageController = "FLEX-J" Or AxisParameters(Axis).StageController = "FLEX-IDC" Or AxisParameters(Axis).StageController = "FLEX-IPZ" Or AxisParameters(Axis).StageController = "STN-R" Or AxisParameters(Axis).StageController = "FLEX-C" Then
                    If mod_NiFlexMotion.InitialiseCard_FLEX() = True Then
                        ErrorString = ErrorString & ";" & AxisParameters(Axis).StageController
                    End If
                End If

                If AxisParameters(Axis).StageController = "NI" Then
                    ' "NI" and "STN" use the same initialiser but are recorded under separate
                    ' names, so each can trigger it once.
                    If mod_NIValueMotion.InitialiseCard_VALUE() = True Then
                        ErrorString = ErrorString & ";" & AxisParameters(Axis).StageController
                    End If
                End If

                If AxisParameters(Axis).StageController = "STN" Then
                    If mod_NIValueMotion.InitialiseCard_VALUE() = True Then
                        ErrorString = ErrorString & ";" & AxisParameters(Axis).StageController
                    End If
                End If

                If AxisParameters(Axis).StageController = "PI" Then
                    If mod_PICard.InitialiseCard_PI() = True Then
                        ErrorString = ErrorString & ";" & AxisParameters(Axis).StageController
                    End If
                End If

                If AxisParameters(Axis).StageController = "Serial" Then
                    If mod_Serial.InitialiseCard_Serial() = True Then
                        ErrorString = ErrorString & ";" & AxisParameters(Axis).StageController
                    End If
                End If


                ' "STP" has no card initialiser here and is only recorded as done.
                If AxisParameters(Axis).StageController = "STP" Then
                    ErrorString = ErrorString & ";" & AxisParameters(Axis).StageController
                End If

                If AxisParameters(Axis).StageController = "STE" Then
                    If mod_Steppers.InitialiseCard_STE() = True Then
                        ErrorString = ErrorString & ";" & AxisParameters(Axis).StageController
                    End If
                End If

                ' This exit sits inside the not-yet-listed test, so errors are checked only after
                ' an axis whose card was initialised in this pass.
                If gblProcessCancelled = True Or State.StageError = True Then Exit For
            End If
        Next Axis

        ' The log line lists the controllers handled in the first pass, each preceded by ";".
        Call LogActivity("Motion: " & ErrorString, False, False, False, State.LogTextColour)

        ' The second pass runs only if the first ended without a cancel or stage error. Otherwise
        ' the error branch reports the failure.
        If gblProcessCancelled = False And State.StageError = False Then
            For Axis = 0 To 3
                ' Intialise motion parameters
                If AxisParameters(Axis).StageController = "NI" Then
                    ' Each matching controller overwrites InitialiseStageMotion, so an earlier
                    ' failure is hidden if a later axis succeeds.
                    InitialiseStageMotion = mod_NIValueMotion.InitialiseMotion_VALUE(Axis)
                End If

                If AxisParameters(Axis).StageController = "FLEX-S" Or AxisParameters(Axis).StageController = "FLEX-N" Or AxisParameters(Axis).StageController = "FLEX-J" Or AxisParameters(Axis).StageController = "FLEX-IDC" Or AxisParameters(Axis).StageController = "FLEX-IPZ" Or AxisParameters(Axis).StageController = "STN-R" Or AxisParameters(Axis).StageController = "FLEX-C" Then
                    InitialiseStageMotion = InitialiseMotion_FLEX(Axis)
                End If

                If AxisParameters(Axis).StageController = "STN" Then
                    InitialiseStageMotion = mod_NIValueMotion.InitialiseMotion_VALUE(Axis)
                End If

                If AxisParameters(Axis).StageController = "PI" Then
                    InitialiseStageMotion = mod_PICard.InitialiseMotion_PI(Axis)
                End If

                If AxisParameters(Axis).StageController = "STP" Then
                    ' "STP" and "STE" axes share the same stepper motion initialiser.
                    InitialiseStageMotion = mod_Steppers.InitialiseMotion_STE(Axis)
                End If

                If AxisParameters(Axis).StageController = "STE" Then
                    InitialiseStageMotion = mod_Steppers.InitialiseMotion_STE(Axis)
                End If

                If AxisParameters(Axis).StageController = "Serial" Then
                    InitialiseStageMotion = mod_Serial.InitialiseMotion_Serial(Axis)
                End If

                ' A "(None)" axis counts as success. The "X Axis" and "Y Axis" aliases run no
                ' initialiser, and neither does "Z Axis", so they leave the result as the previous
                ' axis set it.
                If AxisParameters(Axis).StageController = "(None)" Then
                    InitialiseStageMotion = True
                End If

                If AxisParameters(Axis).StageController = "X Axis" Or AxisParameters(Axis).StageController = "Y Axis" Then
                End If

                ' Abort here if process cancelled
                If gblProcessCancelled = True Or State.StageError = True Then Exit For

                ' Write axis parameters

                Select Case AxisParameters(Axis).Stage
                    Case "X"
                        ' Each stage gets its own pair of bits in the limit byte, with reverse on
                        ' the lower bit and forward on the next. TestLimitSwitch and
                        ' ValidAxisMotion AND the card's byte against these. Example: a Y byte of
                        ' 8 means only its forward switch is active.
                        AxisParameters(Axis).LimitSwitchForward = 2
                        AxisParameters(Axis).LimitSwitchReverse = 1
                    Case "Y"
                        AxisParameters(Axis).LimitSwitchForward = 8
                        AxisParameters(Axis).LimitSwitchReverse = 4
                    Case "Z"
                        AxisParameters(Axis).LimitSwitchForward = 32
                        AxisParameters(Axis).LimitSwitchReverse = 16
                    Case "T"
                        AxisParameters(Axis).LimitSwitchForward = 128
                        AxisParameters(Axis).LimitSwitchReverse = 64
                End Select

                ' StopMode and all position counts start cleared so the first move measures from
                ' zero.
                AxisParameters(Axis).StopMode = False

                AxisParameters(Axis).StartPosition = 0

                AxisParameters(Axis).CurrentPosition = 0
                AxisParameters(Axis).TargetPosition = 0

                AxisParameters(Axis).StageActive = False

                ' Both directions start at +1. A backlash stop after a first positive move then
                ' sees no change of direction and adds no correction.
                AxisParameters(Axis).AxisCurrentDirection = 1
                AxisParameters(Axis).AxisLastDirection = 1
            Next Axis

            ' Stop all stages
            Call StopStageMovement("X", True, False)
            ' All four stages are kill-stopped without backlash once their parameters are in
            ' place. Any stop error shows up in State.StageError just below.
            Call StopStageMovement("Y", True, False)
            Call StopStageMovement("Z", True, False)
            Call StopStageMovement("T", True, False)

            If State.StageError = True Then
                Call LogActivity("Error stopping stage movement.", False, False, True, Color.Red)
            End If
        Else
            ' Axis holds the loop index at which the first pass stopped, and gblProcessCancelled
            ' is set so callers stop their own sequences.
            Call DisplayMessage("Error initialising motion card: " & Axis, 0, "Error")
            gblProcessCancelled = True
        End If

    End Function

    ''' <summary>
    ''' Writes speed, acceleration and PID values to the card of the given axis. An alias axis is
    ''' replaced by the index of the stage it names, so the values go to that stage's card axis.
    ''' "STE" also receives WaitTime, "STP" receives nothing, and a negative axis does nothing.
    ''' </summary>
    Public Function SetAxisParameters(ByVal Axis As Short, ByRef Speed As Double, ByRef Accel As Double, ByRef Prop As Short, ByRef Integral As Short, ByRef Diff As Short, ByRef IntegralLimit As Short, ByRef WaitTime As Single) As Boolean
        ' Routine to initialise the axis parameters 

        ' speed (rpm or steps/sec)
        ' accel (rps/sec or steps/sec/sec)

        ' Prop, Integral, Diff (Control PID parameters, dependant upon brand of card)

        Dim CardType As String

        SetAxisParameters = False

        If Axis >= 0 Then
            CardType = AxisParameters(Axis).StageController
            ' The aliases are resolved in the order X, Y, Z. Each test reads the CardType left by
            ' the one before, and Axis is reassigned along with it.
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            Select Case CardType
                Case "NI"
                    Call SetMotionParameters_VALUE(Axis, Speed, Accel, Prop, Integral, Diff, IntegralLimit)
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    Call SetMotionParameters_FLEX(Axis, Speed, Accel, Prop, Integral, Diff, IntegralLimit)
                Case "Serial"
                    Call SetParameters_Serial(Axis, Speed, Accel, Prop, Integral, Diff, IntegralLimit)
                Case "STN"
                    Call SetMotionParameters_VALUE(Axis, Speed, Accel, Prop, Integral, Diff, IntegralLimit)
                ' "STP" controllers take no speed or PID settings here.
                Case "STP"
                Case "STE"
                    ' Integral = Wait time in milliseconds, integer
                    Call SetMotionParameters_STE(Axis, Speed, Accel, Prop, Integral, Diff, IntegralLimit, WaitTime)
                Case "PI"
                    Call SetParameters_PI(Axis, Speed, Accel, Prop, Integral, Diff, IntegralLimit)
            End Select
        End If

    End Function

    ''' <summary>
    ''' Reads the limit-switch byte from the card of the resolved axis and sets State.LIMITSWITCH
    ''' when any bit is on. "FLEX-S", "STN-R" and unlisted controllers read nothing and return 0. A
    ''' negative axis returns 0 with the flag cleared.
    ''' </summary>
    Public Function CheckAxisLimits(ByVal Axis As Short) As Byte
        ' Routine to check the limit switches of a particular axis
        ' Return as byte

        Dim AxisA As Short
        Dim LimitSwitches As Byte, CardType As String

        CheckAxisLimits = 0
        LimitSwitches = 0
        AxisA = Axis

        ' The flag is cleared on each call, so it reflects only the most recent read.
        State.LIMITSWITCH = False

        If Axis >= 0 Then
            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                AxisA = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                AxisA = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                AxisA = StageToAxis("Z")
            End If

            If Axis >= 0 Then
                Select Case CardType
                    Case "NI", "STN"
                        LimitSwitches = CType(CheckMotion_VALUE(AxisA), Byte)
                    Case "FLEX-S"
                    Case "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "FLEX-C"
                        LimitSwitches = CheckMotion_FLEX(AxisA)
                    Case "Serial"
                        LimitSwitches = CheckMotion_Serial(AxisA)
                    Case "STN-R"
                    Case "STP"
                        LimitSwitches = CheckMotion_STE(AxisA)
                    Case "STE"
                        LimitSwitches = CheckMotion_STE(AxisA)
                    Case "PI"
                        LimitSwitches = CheckMotion_PI(AxisA)
                End Select

                ' light up red
                If LimitSwitches <> 0 Then State.LIMITSWITCH = True

                CheckAxisLimits = LimitSwitches
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns Red when any bit of the mask is set in the switch byte, else Black. Example: byte 6
    ''' with X forward mask 2 gives Red, with Y reverse mask 4 gives Red, and with Y forward mask 8
    ''' gives Black.
    ''' </summary>
    Public Function TestLimitSwitch(ByVal LimitSwitch As Byte, ByVal LimitValue As Byte) As Color
        ' Function to test limit switch
        If (LimitSwitch And LimitValue) <> 0 Then
            TestLimitSwitch = Color.Red
        Else
            TestLimitSwitch = Color.Black
        End If
    End Function

    ''' <summary>
    ''' Returns False only when a switch lies in the current direction of travel, so an axis resting
    ''' on one switch can still drive away from it. Example with X masks 2 and 1 and byte 1:
    ''' direction +1 gives True, direction -1 gives False. A negative axis leaves the default False.
    ''' </summary>
    Public Function ValidAxisMotion(ByVal Axis As Short, ByVal LimitSwitchValue As Byte) As Boolean
        ' Function to deem whether or not a limit switcho f a particular direction has been reached
        Dim AxisA As Short
        Dim LimitSwitches As Byte, CardType As String

        LimitSwitches = 0
        AxisA = Axis

        State.LIMITSWITCH = False

        If Axis >= 0 Then
            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                AxisA = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                AxisA = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                AxisA = StageToAxis("Z")
            End If

            ' A forward switch blocks only positive travel and a reverse switch only negative
            ' travel. The switch bits are those of the resolved axis, as its card reports them,
            ' and the direction is the one StartAxisMotion stored on Axis for this move.
            ValidAxisMotion = True

            ' If moving up and up limit then
            If (LimitSwitchValue And AxisParameters(AxisA).LimitSwitchForward) = AxisParameters(AxisA).LimitSwitchForward And AxisParameters(Axis).AxisCurrentDirection > 0 Then
                ValidAxisMotion = False
            End If

            ' If moving down and down limit then
            If (LimitSwitchValue And AxisParameters(AxisA).LimitSwitchReverse) = AxisParameters(AxisA).LimitSwitchReverse And AxisParameters(Axis).AxisCurrentDirection < 0 Then
                ValidAxisMotion = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Tests whether a count lies inside an inclusive window around the target. Example: target
    ''' 1000 with a dead zone of 5 accepts 995 to 1005 and rejects 1006. The alias resolution
    ''' changes Axis and CardType, but the result depends only on the three counts. A negative axis
    ''' returns False.
    ''' </summary>
    Public Function WithinDeadZone(ByVal Axis As Short, ByVal PresentPos As Integer, ByVal Target As Integer, ByVal DeadZoneCounts As Integer) As Boolean
        ' Function to test if within the deadzone
        Dim CardType As String
        Dim AxisA As Short

        If Axis >= 0 Then
            WithinDeadZone = False

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            ' Check if within limits given.
            If PresentPos >= Target - DeadZoneCounts And PresentPos <= Target + DeadZoneCounts Then
                WithinDeadZone = True
            End If
        End If

    End Function

    Public Function ReadAxisPosition(ByVal Axis As Short) As Integer
        ' Function to read the present position of a particular axis
        ' Return as integer couunts

        Dim CardType As String

        ReadAxisPosition = 0

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            ' initialise
            Select Case CardType
                ' Reads position as count, a combination of parameters then multiplies the result to give the required result
                Case "NI"
                    ' Every card reading is multiplied by StagePolarity, so positive counts mean
                    ' the same direction whatever the wiring. Controller strings not listed below,
                    ' and negative axes, give 0.
                    ReadAxisPosition = AxisParameters(Axis).StagePolarity * ReadPosition_VALUE(Axis)
                Case "STN"
                    ReadAxisPosition = AxisParameters(Axis).StagePolarity * ReadPosition_VALUE(Axis)
                Case "FLEX-S", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    ReadAxisPosition = AxisParameters(Axis).StagePolarity * ReadPosition_FLEX(Axis)
                Case "FLEX-N", "FLEX-J"
                    ReadAxisPosition = AxisParameters(Axis).StagePolarity * ReadPosition_FLEX(Axis)
                Case "Serial"
                    ReadAxisPosition = AxisParameters(Axis).StagePolarity * ReadPosition_Serial(Axis)
                Case "STP"
                    ReadAxisPosition = AxisParameters(Axis).StagePolarity * ReadPosition_STP(Axis)
                Case "PI"
                    ReadAxisPosition = AxisParameters(Axis).StagePolarity * ReadPosition_PI(Axis)
            End Select
        End If

    End Function

    Public Function ReadAxisVelocity(ByVal Axis As Short) As Integer
        ' Function to read the present velosity of a particular axis
        ' Return as integer couunts

        Dim CardType As String
        Dim TempInt As Integer


        ReadAxisVelocity = 0

        If Axis >= 0 Then
            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            TempInt = 0
            Select Case CardType
                Case "NI", "STN"
                    TempInt = AxisParameters(Axis).StagePolarity * ReadVelocity_VALUE(Axis)
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    TempInt = AxisParameters(Axis).StagePolarity * ReadVelocity_FLEX(Axis)
                Case "Serial"
                    TempInt = AxisParameters(Axis).StagePolarity * ReadVelocity_Serial(Axis)
                Case "STP"
                    TempInt = AxisParameters(Axis).StagePolarity * ReadVelocity_STP(Axis)
                Case "PI"
                    TempInt = AxisParameters(Axis).StagePolarity * ReadVelocity_PI(Axis)
            End Select

            ' The count rate becomes an output rate as TempInt / GearBoxRatio * Pitch /
            ' VelocityFactor, worked left to right and rounded on return. Example: 3000 counts,
            ' ratio 10, pitch 2, factor 60 gives 3000 / 10 = 300, times 2 is 600, divided by 60 is
            ' 10. A zero VelocityFactor returns 0.
            If AxisParameters(Axis).VelocityFactor <> 0 Then
                ReadAxisVelocity = TempInt / AxisParameters(Axis).GearBoxRatio * AxisParameters(Axis).Pitch / AxisParameters(Axis).VelocityFactor
            End If
        End If

    End Function

    Public Function ReadAxisTarget(ByVal Axis As Short) As Integer
        ' Function to read the present target of a particular axis
        ' Return as integer couunts

        Dim CardType As String

        ReadAxisTarget = 0

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            Select Case CardType
                ' Reads target count (no need to read for simulaton ...)
                ' Reads position as count
                Case "NI", "STN"
                    ' Only FLEX-family cards are asked for their target. The others return the
                    ' TargetPosition that StartAxisMotion stored, which is already in
                    ' polarity-corrected counts, so both sources share one frame.
                    ReadAxisTarget = AxisParameters(Axis).TargetPosition
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    ReadAxisTarget = AxisParameters(Axis).StagePolarity * ReadTarget_FLEX(Axis)
                Case "Serial"
                    ReadAxisTarget = AxisParameters(Axis).TargetPosition
                Case "STP"
                    ReadAxisTarget = AxisParameters(Axis).TargetPosition
                Case "STE"
                    ReadAxisTarget = AxisParameters(Axis).TargetPosition
                Case "PI"
                    ReadAxisTarget = AxisParameters(Axis).TargetPosition
            End Select
        End If

    End Function
    ''' <summary>
    ''' Returns the card's command value for FLEX-family, "Serial" and "PI" controllers without
    ''' polarity correction. Other controllers, and negative axes, give 0.
    ''' </summary>
    Public Function ReadAxisCommand(ByVal Axis As Short) As Integer
        ' Function to read the present target of a particular axis
        ' Return as integer couunts

        Dim CardType As String

        ReadAxisCommand = 0

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            Select Case CardType
                Case "NI", "STN"

                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    ReadAxisCommand = ReadCommand_Flex(Axis)
                Case "Serial"
                    ReadAxisCommand = ReadCommand_Serial(Axis)
                Case "STP", "STE"

                Case "PI"
                    ReadAxisCommand = ReadCommand_PI(Axis)
            End Select

        End If
    End Function

    ''' <summary>
    ''' Returns the card's following error for FLEX-family, "Serial" and "PI" controllers, without
    ''' polarity correction. All other controllers give 0.
    ''' </summary>
    Public Function ReadAxisFollowingError(ByVal Axis As Short) As Integer
        ' Function to read the present target of a particular axis
        ' Return as integer couunts

        Dim CardType As String

        ReadAxisFollowingError = 0

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            Select Case CardType
                Case "NI", "STN"

                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    ReadAxisFollowingError = ReadFollowingError_FLEX(Axis)
                Case "Serial"
                    ReadAxisFollowingError = ReadFollowingError_Serial(Axis)
                Case "STP", "STE"

                Case "PI"
                    ReadAxisFollowingError = ReadFollowingError_PI(Axis)
            End Select

        End If
    End Function

    ''' <summary>
    ''' Returns the card's status word for FLEX-family, "Serial" and "PI" controllers. Other
    ''' controllers, and negative axes, give 0.
    ''' </summary>
    Public Function ReadAxisStatus(ByVal Axis As Short) As Short
        ' Function to read the status of a particular axis
        ' Return as short value 

        Dim CardType As String

        ReadAxisStatus = 0

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            Select Case CardType
                Case "NI", "STN"

                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    ReadAxisStatus = ReadAxisStatus_FLEX(Axis)
                Case "Serial"
                    ReadAxisStatus = ReadAxisStatus_Serial(Axis)
                Case "STP", "STE"

                Case "PI"
                    ReadAxisStatus = ReadAxisStatus_PI(Axis)
            End Select

        End If

    End Function

    ''' <summary>
    ''' Decides completion from the TargetPosition and CurrentPosition stored on this axis and reads
    ''' nothing from the card. The caller must refresh CurrentPosition first, as JogMotion does.
    ''' Only CardType follows an alias, and Axis keeps its own index, since JogMotion stores both
    ''' counts on the calling axis.
    ''' </summary>
    Public Function AxisMotionComplete(ByVal Axis As Short) As Boolean
        ' Functiion to check if axis move has completed
        Dim CardType As String

        AxisMotionComplete = False

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then CardType = AxisParameters(StageToAxis("X")).StageController
            If CardType = "Y Axis" Then CardType = AxisParameters(StageToAxis("Y")).StageController
            If CardType = "Z Axis" Then CardType = AxisParameters(StageToAxis("Z")).StageController

            Select Case CardType
                Case "NI", "STN"
                    ' Servo cards accept any gap up to Deadband. Example: target 1000, current 997
                    ' and deadband 5 count as complete.
                    If Math.Abs(AxisParameters(Axis).TargetPosition - AxisParameters(Axis).CurrentPosition) <= AxisParameters(Axis).Deadband Then AxisMotionComplete = True
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    If Math.Abs(AxisParameters(Axis).TargetPosition - AxisParameters(Axis).CurrentPosition) <= AxisParameters(Axis).Deadband Then AxisMotionComplete = True
                Case "Serial"
                    If Math.Abs(AxisParameters(Axis).TargetPosition - AxisParameters(Axis).CurrentPosition) <= AxisParameters(Axis).Deadband Then AxisMotionComplete = True
                Case "STP", "STE"
                    ' Stepper controllers need an exact match between current and target counts.
                    If AxisParameters(Axis).CurrentPosition = AxisParameters(Axis).TargetPosition Then AxisMotionComplete = True
                Case "PI"
                    If Math.Abs(AxisParameters(Axis).TargetPosition - AxisParameters(Axis).CurrentPosition) <= AxisParameters(Axis).Deadband Then AxisMotionComplete = True
            End Select

        End If

    End Function

    ''' <summary>
    ''' Starts a relative move of NumberOfStepsToMove counts. For each card it reads the present
    ''' count into CurrentPosition, sends the polarity-corrected relative target, starts the card
    ''' and records TargetPosition as current plus steps in the polarity-corrected frame. State is
    ''' kept on Axis while card calls use the resolved AxisA. Example with polarity -1: the card
    ''' reads -500 and a +200 move gives CurrentPosition 500, card target -200, TargetPosition 700
    ''' and direction -1.
    ''' </summary>
    Public Function StartAxisMotion(ByVal Axis As Short, ByVal NumberOfStepsToMove As Integer, ByVal CountTheSteps As Boolean) As Boolean
        ' Function to initiate axis motion
        Dim AxisA As Short
        Dim CardType As String

        StartAxisMotion = False
        ' StageError is cleared first, so the checks below react only to an error raised by this
        ' start.
        State.StageError = False

        If Axis >= 0 Then

            AxisA = Axis

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                AxisA = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                AxisA = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                AxisA = StageToAxis("Z")
            End If

            Select Case CardType

                Case "NI", "STN"
                    ' code added for the linear drive on the trigger gun
                    ' the ni card does not always set position to zero, therefore I have not assumed this.
                    ' there is a difference.

                    AxisParameters(Axis).CurrentPosition = AxisParameters(Axis).StagePolarity * ReadPosition_VALUE(AxisA)
                    ' When the card reports an error while the target is set, motion is not
                    ' started and TargetPosition keeps its old value.
                    Call SetMotionTarget_VALUE(AxisA, AxisParameters(Axis).StagePolarity * NumberOfStepsToMove)
                    If State.StageError = False Then
                        StartAxisMotion = StartMotion_VALUE(AxisA)
                        ' decided to track the target counts here as opposed to inside the card specific motion code
                        ' why is the number of steps added again !!
                        AxisParameters(Axis).TargetPosition = NumberOfStepsToMove + AxisParameters(Axis).CurrentPosition
                    Else
                        Call DisplayMessage("Error starting motion", 0, "Error")
                    End If


                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    AxisParameters(Axis).CurrentPosition = AxisParameters(Axis).StagePolarity * ReadPosition_FLEX(AxisA)
                    SetMotionTarget_FLEX(AxisA, AxisParameters(Axis).StagePolarity * NumberOfStepsToMove)
                    If State.StageError = False Then
                        StartAxisMotion = StartMotion_FLEX(AxisA)
                        AxisParameters(Axis).TargetPosition = NumberOfStepsToMove + AxisParameters(Axis).CurrentPosition
                    Else
                        Call DisplayMessage("Error starting motion", 0, "Error")
                    End If


                Case "Serial"
                    AxisParameters(Axis).CurrentPosition = AxisParameters(Axis).StagePolarity * ReadPosition_Serial(AxisA)
                    SetMotionTarget_Serial(AxisA, AxisParameters(Axis).StagePolarity * NumberOfStepsToMove)
                    If State.StageError = False Then
                        StartAxisMotion = StartMotion_Serial(AxisA)
                        AxisParameters(Axis).TargetPosition = NumberOfStepsToMove + AxisParameters(Axis).CurrentPosition
                    Else
                        Call DisplayMessage("Error starting motion", 0, "Error")
                    End If

                ' "STP" sets the step direction before reading the position, and records
                ' TargetPosition before StartMotion_STP runs.
                Case "STP"
                    ' Set the direction of movement
                    SetDirection_STP(AxisA, Math.Sign(NumberOfStepsToMove) * AxisParameters(Axis).StagePolarity)

                    AxisParameters(Axis).CurrentPosition = AxisParameters(Axis).StagePolarity * ReadPosition_STP(AxisA)
                    SetMotionTarget_STP(AxisA, AxisParameters(Axis).StagePolarity * NumberOfStepsToMove)
                    AxisParameters(Axis).TargetPosition = NumberOfStepsToMove + AxisParameters(Axis).CurrentPosition
                    StartAxisMotion = StartMotion_STP(AxisA, CountTheSteps)
                Case "PI"
                    AxisParameters(Axis).CurrentPosition = AxisParameters(Axis).StagePolarity * ReadPosition_PI(AxisA)
                    ' Target assigned to carry out tasks related to existing codes e.g. deadband zone calculation and target displaying
                    AxisParameters(Axis).TargetPosition = NumberOfStepsToMove + AxisParameters(Axis).CurrentPosition
                    ' "PI" stores TargetPosition first and passes the relative steps straight to
                    ' its start call, with no separate target call.
                    StartAxisMotion = StartMotion_PI(AxisA, AxisParameters(Axis).StagePolarity * NumberOfStepsToMove)

                Case "(None)" ' motor not fitted
                    ' "(None)" reports success without any card call. The direction and
                    ' StageActive below are still recorded.
                    StartAxisMotion = True
            End Select

            ' record direction as the -ve of the step count if polarity has been set
            AxisParameters(Axis).AxisCurrentDirection = Math.Sign(NumberOfStepsToMove) * AxisParameters(Axis).StagePolarity

            ' Direction and StageActive are set even when the start failed, or when the controller
            ' matched no case and the result is False.
            AxisParameters(Axis).StageActive = True

        End If

    End Function

    ''' <summary>
    ''' Stops the axis on its card and, when asked, takes out backlash after a change of direction.
    ''' It moves Backlash / StepSize steps in the new direction, then stops again. AxisLastDirection
    ''' is updated on both branches, so the next backlash stop compares against this move. The
    ''' result comes from the last stop routine called. Controllers without a stop case, such as
    ''' "STE", return False.
    ''' </summary>
    Public Function StopAxisMotion(ByVal Axis As Short, ByVal KillMotion As Boolean, ByVal BacklashAdjustment As Boolean) As Boolean
        ' Function to stop axis motion
        ' KillMotion = true for a kill command
        ' Kill motion routine removed on 10/08/2009 
        Dim AxisA As Short
        Dim CardType As String
        Dim BacklashSteps As Integer, I As Integer, BacklashStep As Integer
        Dim PresentPosition As Integer

        ' AxisA is the card axis used for commands. Axis keeps the caller's index, which holds the
        ' direction and StageActive fields.
        AxisA = Axis
        StopAxisMotion = False

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                AxisA = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                AxisA = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                AxisA = StageToAxis("Z")
            End If

            Select Case CardType
                Case "NI", "STN"
                    StopAxisMotion = StopMotion_VALUE(AxisA, KillMotion)
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    StopAxisMotion = StopMotion_FLEX(AxisA, KillMotion)
                    ' TESTING
                    PresentPosition = ReadPosition_FLEX(AxisA)
                Case "Serial"
                    StopAxisMotion = StopMotion_Serial(AxisA, KillMotion)

                Case "STP"
                    StopAxisMotion = StopMotion_STP(AxisA, KillMotion)
                Case "PI"
                    StopAxisMotion = StopMotion_PI(AxisA)
            End Select
            If BacklashAdjustment = True Then
                ' Code to take into account backlash between stage and substrate
                BacklashSteps = 0
                ' No correction is made when the direction matches the previous stop. This
                ' includes the very first move after InitialiseStageMotion set both directions to
                ' +1.
                If AxisParameters(Axis).AxisLastDirection = AxisParameters(Axis).AxisCurrentDirection Then
                    BacklashSteps = 0
                Else
                    ' Example with polarity 1: Backlash 3, direction -1 and StepSize 0.5 give
                    ' BacklashSteps -3, which becomes -6 steps below. Backlash and StepSize come
                    ' from the card axis, while the direction comes from the calling axis.
                    BacklashSteps = CInt(AxisParameters(AxisA).Backlash * AxisParameters(Axis).AxisCurrentDirection * AxisParameters(Axis).StagePolarity)
                End If

                ' Set value for next move
                AxisParameters(Axis).AxisLastDirection = AxisParameters(Axis).AxisCurrentDirection

                If Math.Abs(BacklashSteps) > 0 Then
                    If AxisParameters(AxisA).StepSize <> 0 Then
                        BacklashStep = CInt(BacklashSteps / AxisParameters(AxisA).StepSize)
                    Else
                        BacklashStep = 0
                    End If
                    ' StartAxisMotion overwrites AxisCurrentDirection with the correction's sign
                    ' times polarity. AxisLastDirection was already saved above, so the saved
                    ' direction still belongs to the main move.
                    Call StartAxisMotion(Axis, BacklashStep, False)

                    If AxisParameters(AxisA).StageController = "STP" Then
                        ' use this delay when using half-step drive for stepper motor to backlash adjust
                        Call Wait(0.1)
                        ' The loop runs from 0 to the step count, so it issues one pulse more than
                        ' the count. Example: -6 steps gives 7 calls to IncrementStepper.
                        For I = 0 To CInt(Math.Abs(BacklashStep))
                            Call IncrementStepper(Axis, True, False)
                        Next I
                    Else
                        ' scan until the steps have reached their target value

                    End If

                    Select Case AxisParameters(AxisA).StageController
                        Case "NI", "STN"
                            StopAxisMotion = StopMotion_VALUE(AxisA, KillMotion)
                        Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                            ' code that deceleates the motion by incrementing the step until within the deadzone
                            I = 0
                            ' FLEX cards are given up to 10 polls 0.2 s apart, about 2 s, to
                            ' settle inside the dead band. The card is then reset to the saved
                            ' count and stopped, settled or not.
                            Do While I < 10
                                If IsWithinDeadBand_FLEX(AxisA, 0, 0) = True Then Exit Do
                                I += 1
                                Call Wait(0.2)
                            Loop
                            ResetMotion_FLEX(AxisA, PresentPosition)
                            StopAxisMotion = StopMotion_FLEX(AxisA, KillMotion)

                        Case "Serial"
                            StopAxisMotion = StopMotion_Serial(AxisA, KillMotion)

                        Case "STP"
                            StopAxisMotion = StopMotion_STP(AxisA, KillMotion)

                        Case "PI"
                            StopAxisMotion = StopMotion_PI(AxisA)

                    End Select
                End If
            Else
                ' Without backlash the direction is still saved, so a later backlash stop compares
                ' against this move.
                AxisParameters(Axis).AxisLastDirection = AxisParameters(Axis).AxisCurrentDirection
            End If

            ' StageActive is cleared for a negative axis only by not reaching here, so any call
            ' with a valid index ends it.
            AxisParameters(Axis).StageActive = False
        End If

    End Function

    ''' <summary>
    ''' Clears the stored target of the resolved axis and resets its card. It returns the card
    ''' routine's result, or False for "STE", "(None)" and negative axes.
    ''' </summary>
    Public Function ResetAxisMovement(ByVal Axis As Short) As Boolean
        ' Routine to reset the axis
        Dim CardType As String


        ResetAxisMovement = False


        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            ' TargetPosition is cleared before the card call, even for controllers that have no
            ' reset case.
            AxisParameters(Axis).TargetPosition = 0

            Select Case CardType
                Case "NI", "STN"
                    ResetAxisMovement = ResetMotion_VALUE(Axis)
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    ResetAxisMovement = ResetMotion_FLEX(Axis, 0)
                Case "Serial"
                    ResetAxisMovement = ResetMotion_Serial(Axis)
                Case "STP"
                    ResetAxisMovement = ResetMotion_STP(Axis)
                Case "PI"
                    ResetAxisMovement = ResetMotion_PI(Axis)
            End Select
        End If

    End Function

    ''' <summary>
    ''' Only "STP" controllers get a pulse, one per call through MoveStepper_STP on the resolved
    ''' axis. The other cards step by themselves. The result is True for every input.
    ''' </summary>
    Public Function IncrementStepper(ByVal Axis As Short, ByRef Timed As Boolean, ByRef CountSteps As Boolean) As Boolean
        ' Routine to increment motor
        Dim CardType As String

        IncrementStepper = True

        If Axis >= 0 Then
            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If
            If CardType = "Z Axis" Then
                CardType = AxisParameters(StageToAxis("Z")).StageController
                Axis = StageToAxis("Z")
            End If

            Select Case CardType
                Case "NI", "STN"
                ' the value motioncard moves the steps of the stepper motor automatically hence steps don't need to
                ' be incremented/decremented by the computer as for the Steppers motioncard
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    ' no code
                Case "Serial"
                    ' no code
                Case "STP"
                    ' simulate the movement of the stepper motor which can be done as follows:-
                    MoveStepper_STP(Axis)
                Case "PI"
                    ' no code
            End Select
        End If


    End Function

    ''' <summary>
    ''' Runs one relative move of StepsToMove counts and returns the counts moved from the start.
    ''' First it starts the card, then loops: it reads limits, panic and surface contact, refreshes
    ''' the position and label, and counts completion or timing near the target. It then chooses a
    ''' stop mode from why the loop ended. With zero steps nothing starts and the present count is
    ''' returned. If the start fails, 0 is returned and the stop code still runs.
    ''' </summary>
    Public Function JogMotion(ByVal Stage As String, ByVal Axis As Short, ByVal StepsToMove As Integer, ByVal ServoTime As Integer, ByRef DisableCollisionCheck As Boolean, ByRef FeedBackMode As Boolean, ByVal RecordSteps As Boolean) As Integer
        ' Function that returns the number of steps that have taken place from the start of a move
        ' Stage = X,Y,Z...
        ' Axis = 0, 1, 2, 3...
        ' StepsToMove = Number of steps
        ' FeedbackMode = true => monitor progress of move
        ' false => wait until movement is complete.

        Dim StartTime As Date
        Dim JogTravelTime As Integer, JogTravelTimer As Integer, MoveStepperCount As Integer
        Dim DeadZone As Integer, StepCount As Integer, PresentPos As Integer
        Dim LimitSwitchValue As Byte, PreviousPresentPos As Integer
        Dim OutOfStepCheck As Boolean
        Dim VoltsAtStart As Single, SurfaceContactErrorDistance As Single
        Dim PercentTravelDistance As Single
        Dim MotionCounter As Integer
        Dim ServoTimeChangeDynamics As Integer, ValueTime As Integer
        Dim RPMholder As Double, rptspsholder As Double
        ' Midnight marks "timer not started". The first pass near the target stores the time of
        ' day, and ValueTime then counts whole seconds from it.
        Dim TimeNow As Date = #12:00:00 AM#
        Dim TimeBefore As Date = #12:00:00 AM#

        JogTravelTimer = 0
        JogTravelTime = 0
        ' The 5-count window is used only to decide when servo timing starts.
        DeadZone = 5
        VoltsAtStart = 0
        PreviousPresentPos = 0
        MoveStepperCount = 1
        ValueTime = 0
        SurfaceContactErrorDistance = 0
        ServoTimeChangeDynamics = 0
        StepCount = 0
        ValueTime = 0
        OutOfStepCheck = False

        ' The collision override is published in State for the move's duration and cleared at the
        ' end, on every path.
        State.DisableCollision = DisableCollisionCheck
        State.StageStatus = "Jogging"

        ' StageMoving becomes True once any reading differs from the start. It drives the stall
        ' check and the choice of stop mode.
        AxisParameters(Axis).StageMoving = False

        ' Uses CardAddress Array, to give a move start time
        AxisParameters(Axis).CurrentPosition = ReadAxisPosition(Axis)
        ' The start count comes from ReadAxisPosition, which is polarity-corrected, the same frame
        ' StartAxisMotion uses for CurrentPosition and TargetPosition.
        AxisParameters(Axis).StartPosition = AxisParameters(Axis).CurrentPosition

        ' This reading is the baseline for CollisionWithSurface. A zero value makes that routine
        ' skip its test.
        VoltsAtStart = ForceSensor.VoltsSensor

        State.LIMITSWITCH = False
        State.COLLISIONSWITCH = False

        ' And binds tighter than Or, so each alias clause pairs the alias string with an "STP"
        ' card on the stage it names. Direct "STP" axes also qualify.
        If AxisParameters(Axis).StageController = "STP" Or AxisParameters(Axis).StageController = "X Axis" And AxisParameters(StageToAxis("X")).StageController = "STP" Or AxisParameters(Axis).StageController = "Y Axis" And AxisParameters(StageToAxis("Y")).StageController = "STP" Or AxisParameters(Axis).StageController = "Z Axis" And AxisParameters(StageToAxis("Z")).StageController = "STP" Then
            OutOfStepCheck = True
        Else
            OutOfStepCheck = False
        End If


        ' With zero steps the loop and start are skipped. The absolute count just read is
        ' returned, and the stop code below still kill-stops the axis.
        If StepsToMove <> 0 Then

            ' Minimum and Maximum order the bounds, so a negative move shows a range from
            ' StepsToMove up to 0.
            Call ShowProgress(Minimum(0, StepsToMove), 0, Maximum(StepsToMove, 0), 0, 0, "Axis " & Axis & " movement", "", "")

            frmProgress.Refresh()

            ' CountTheSteps is passed as True for every jog started here.
            If StartAxisMotion(Axis, StepsToMove, True) = True Then
                MotionCounter = 0
                JogTravelTimer = 0
                ' StartTime feeds JogTravelTimer, the whole seconds since the start. It gates the
                ' stall check (more than 1 s) and the switch to the second PID set (more than 0
                ' s).
                StartTime = TimeOfDay

                ' The loop ends when a motion-complete count of 3 is reached, on either cancel
                ' flag, on a panic, on the stop flag (limit, contact or stall), or once ValueTime is
                ' above ServoTime. ServoTime arrives as an Integer, so a Single 2.5 from MoveStage
                ' becomes 2 by VB's round-to-even conversion.
                Do While MotionCounter < 3 And gblProcessCancelled = False And gblUserCancelled = False And ValueTime <= ServoTime And State.PANICSWITCH = False And SurfaceContactErrorDistance = False
                    TimeNow = TimeOfDay
                    ' The percentage computed next uses CurrentPosition from the previous pass,
                    ' since the refresh comes later in the loop. Example: start 0, last reading
                    ' 450 and 500 steps give 90%.
                    JogTravelTimer = DateDiff(DateInterval.Second, StartTime, TimeNow)

                    ' Code that abserves the progress of motion
                    PercentTravelDistance = (Math.Abs(AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition) / Math.Abs(StepsToMove)) * 100

                    ' When limits are ignored, LimitSwitchValue is never read and stays 0, so the
                    ' limit stop below cannot trigger. The per-stage State copies are kept for
                    ' display.
                    If Setup.StageIgnoreLimits = False Then
                        ' Check for limit switches
                        LimitSwitchValue = CheckAxisLimits(Axis)
                        Select Case Stage
                            Case "X"
                                State.LimitSwitchX = LimitSwitchValue
                            Case "Y"
                                State.LimitSwitchY = LimitSwitchValue
                            Case "Z"
                                State.LimitSwitchZ = LimitSwitchValue
                            Case "T"
                                State.LimitSwitchT = LimitSwitchValue
                        End Select
                    End If

                    ' Check for panic button pressed
                    Call CheckPanicSwitch()
                    ' SurfaceContactErrorDistance is a Single used as a stop flag. True is stored
                    ' as -1, and every later test compares it with False (0). Once it is set, the
                    ' stepping and position-update block below is skipped and the loop ends.
                    If State.PANICSWITCH = True Then SurfaceContactErrorDistance = True

                    ' And binds tighter than Or. The check runs when the indenter is neither at
                    ' "Surface" nor "Gap", no stop is pending, the collision check is enabled and
                    ' sensitivity is positive. It also runs on any downward Z move regardless of
                    ' those terms.
                    If State.IndenterPosition <> "Surface" And State.IndenterPosition <> "Gap" And SurfaceContactErrorDistance = False And DisableCollisionCheck = False And ForceSensor.CollisionSensitivity > 0 Or Stage = "Z" And StepsToMove < 0 Then
                        ' Axes that are not steppers are checked on every pass. "STP" axes are
                        ' checked past 90% travel when StageLocation is not "Indenter", on
                        ' downward Z moves, or when StepCount reaches 100.
                        If OutOfStepCheck = False Or OutOfStepCheck = True And (PercentTravelDistance > 90 And Setup.StageLocation <> "Indenter" Or PercentTravelDistance < 10 And Setup.StageLocation = "Indenter" And OutOfStepCheck = False) Or Stage = "Z" And StepsToMove < 0 Or StepCount = 100 Then
                            ' A contact stops the move only when CollisionWithSurface reports it
                            ' and the recorded force is positive.
                            If CollisionWithSurface(VoltsAtStart) = True And State.CollisionForce > 0 Then
                                SurfaceContactErrorDistance = True
                                Call PlaySound(My.Application.Info.DirectoryPath & "\CHORD.WAV")
                                Call LogActivity("Warning, surface detected at: " & VB6.Format(State.CollisionForce, "##0.00 mN"), False, False, True, Color.Red)
                                If Stage = "Z" And StepsToMove > 0 Then
                                    ' only uses the contact status on the approach to the surface whilst using the 
                                    ' Z stage
                                    SurfaceContactErrorDistance = False
                                End If
                            End If
                            ' StepCount is reset after the 100th stepper pulse, so the periodic
                            ' check repeats every 100 steps.
                            If StepCount = 100 Then StepCount = 0
                        End If
                    End If

                    ' Check if within limits given.
                    If LimitSwitchValue <> 0 And State.PANICSWITCH = False Then
                        ' A switch stops the move only when it lies in the direction of travel. A
                        ' switch behind the axis is logged nowhere and ignored.
                        If ValidAxisMotion(Axis, LimitSwitchValue) = False Then
                            SurfaceContactErrorDistance = True
                            Call LogActivity("Warning, Limit switch. ", False, False, True, Color.Red)
                        End If
                    End If

                    ' Once a stop or cancel is pending, stepping, refreshing and timing are all
                    ' skipped, and the loop condition ends the move on the next test.
                    If SurfaceContactErrorDistance = False And gblProcessCancelled = False And gblUserCancelled = False Then
                        If OutOfStepCheck = True Then
                            ' This code is used to reset the output line that increments the count
                            ' on the stage movement, this counting iterates the arduino for out of step
                            ' measurement on the fracture instrument
                            Call IncrementStepper(Axis, True, RecordSteps)
                            StepCount = StepCount + 1
                        End If

                        ' The position is refreshed every pass and feeds the label, the completion
                        ' test, the moving flag and the travel percentage of the next pass.
                        AxisParameters(Axis).CurrentPosition = ReadAxisPosition(Axis)

                        Select Case Stage
                            Case "X"
                                ' The labels use the same formula as ReadStagePosition, counts
                                ' times StepSize minus the zero offset. T has no label.
                                frmInstrument.lblX.Text = VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize) - State.CurrentX0, "####0.0")
                            Case "Y"
                                frmInstrument.lblY.Text = VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize) - State.CurrentY0, "####0.0")
                            Case "Z"
                                frmInstrument.lblZ.Text = VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize) - State.CurrentZ0, "####0.00")
                            Case "T"
                        End Select

                        ' Motion has completed
                        If AxisMotionComplete(Axis) = True Then
                            ' If steppers and 10ms timing loop then after 3rd loop stop recording steps, then move to back of 'if' block
                            ' otherwise move to back of if block in 3rd loop
                            If AxisParameters(Axis).StageController = "STP" Or AxisParameters(Axis).StageController = "X Axis" And AxisParameters(StageToAxis("X")).StageController = "STP" Or AxisParameters(Axis).StageController = "Y Axis" And AxisParameters(StageToAxis("Y")).StageController = "STP" Or AxisParameters(Axis).StageController = "Z Axis" And AxisParameters(StageToAxis("Z")).StageController = "STP" Then
                                ' Steppers finish on the first complete pass. Other cards need
                                ' three complete passes, and since MotionCounter is never reset,
                                ' those passes need not be consecutive.
                                MotionCounter = 3
                            Else
                                MotionCounter = MotionCounter + 1
                            End If
                        End If

                        ' DoEvents lets the interface set a cancel flag, which the loop test and
                        ' the next pass both check.
                        Application.DoEvents()

                        ' StageMoving is never set back to False inside the loop.
                        If AxisParameters(Axis).CurrentPosition <> AxisParameters(Axis).StartPosition Then AxisParameters(Axis).StageMoving = True

                        ' Inside the 5-count window with a positive ServoTime on a non-stepper
                        ' card, timing starts at the first arrival. Once ValueTime exceeds
                        ' ServoTime the loop ends even if the card has not reported completion
                        ' three times.
                        If WithinDeadZone(Axis, AxisParameters(Axis).CurrentPosition, AxisParameters(Axis).TargetPosition, DeadZone) = True And ServoTime > 0 And AxisParameters(Axis).StageController <> "STP" Then
                            If AxisParameters(Axis).StageController <> "STP" And AxisParameters(Axis).StageController <> "STE" Then
                                If (ServoTimeChangeDynamics = 1) Then
                                    ' Change PID settings so that the stage movement can meet the target quicker...
                                    If (AxisParameters(Axis).RPM2 <> 0) And JogTravelTimer > 0 Then
                                        Call SetAxisParameters(Axis, AxisParameters(Axis).RPM2, AxisParameters(Axis).rpsps2, AxisParameters(Axis).KP2, AxisParameters(Axis).KI2, AxisParameters(Axis).KD2, AxisParameters(Axis).ILimit2, AxisParameters(Axis).StepWait)
                                        ServoTimeChangeDynamics = 2
                                    End If
                                End If

                                ' Code to do with switchign PID parameters on finish
                                If (ServoTimeChangeDynamics = 2) Then
                                    Call ShowProgress(Minimum(0, StepsToMove), AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition, Maximum(0, StepsToMove), 0, 0, "", "Position: " & VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize), "########0.0") & " um/" & VB6.Format((AxisParameters(Axis).TargetPosition * AxisParameters(Axis).StepSize), "######0.0") & " um" & Chr(13) & Chr(10) & "Servoing on 2nd PID settings..." & JogTravelTimer & " /" & VB6.Format(ServoTime, "#0") & "(" & VB6.Format(4 - MotionCounter, "#0") & ")", "")
                                Else
                                    Call ShowProgress(Minimum(0, StepsToMove), AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition, Maximum(0, StepsToMove), 0, 0, "", "Position: " & VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize), "########0.0") & " um/" & VB6.Format((AxisParameters(Axis).TargetPosition * AxisParameters(Axis).StepSize), "######0.0") & " um" & Chr(13) & Chr(10) & "Servoing..." & JogTravelTimer & " /" & VB6.Format(ServoTime, "#0") & "(" & VB6.Format(4 - MotionCounter, "#0") & ")", "")

                                End If

                            Else
                                Call ShowProgress(Minimum(0, StepsToMove), AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition, Maximum(0, StepsToMove), 0, 0, "", "Position: " & VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize), "########0.0") & " um" & " /" & VB6.Format(MotionCounter, "#0"), "")
                            End If
                            ' Code assumes one second loop in the code - so if you have 40 steps per second then 40 steps will constitute 4cycles
                            If TimeBefore = #12:00:00 AM# Then TimeBefore = TimeOfDay
                            TimeNow = TimeOfDay
                            ValueTime = DateDiff(DateInterval.Second, TimeBefore, TimeNow)
                        Else
                            ' Outside the window, timing also starts once more than 98% of the
                            ' distance is covered, so a slow final approach still ends by timeout.
                            If PercentTravelDistance > 98 Then
                                ' measure amount of time that has elapsed
                                If TimeBefore = #12:00:00 AM# Then TimeBefore = TimeOfDay
                                TimeNow = TimeOfDay
                                ValueTime = DateDiff(DateInterval.Second, TimeBefore, TimeNow)
                                If ServoTimeChangeDynamics = 2 Then
                                    Call ShowProgress(Minimum(0, StepsToMove), AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition, Maximum(0, StepsToMove), 0, 0, "", "Position: " & VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize), "########0.0") & " um" & Chr(13) & Chr(10) & "Timing out on 2nd PID parameters..." & ValueTime & " /" & VB6.Format(MotionCounter, "#0"), "")
                                Else
                                    Call ShowProgress(Minimum(0, StepsToMove), AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition, Maximum(0, StepsToMove), 0, 0, "", "Position: " & VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize), "########0.0") & " um/ " & VB6.Format((AxisParameters(Axis).TargetPosition * AxisParameters(Axis).StepSize), "########0.0") & Chr(13) & Chr(10) & "Timing out..." & ValueTime & " /" & VB6.Format(5 - MotionCounter, "#0"), "")
                                End If
                            Else
                                ' An axis whose reading has not changed more than 1 s after the
                                ' start is reported as not moving, and the move is stopped.
                                If AxisParameters(Axis).StageMoving = False And JogTravelTimer > 1 Then
                                    Call LogActivity(AxisParameters(Axis).Stage & " axis is not moving.", False, False, False, Color.Red)
                                    SurfaceContactErrorDistance = True
                                Else
                                    ' ValueTime is zeroed here, but TimeBefore keeps its first
                                    ' value, so timing on a later pass near the target still
                                    ' counts from the first arrival.
                                    ValueTime = 0
                                    Call ShowProgress(Minimum(0, StepsToMove), AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition, Maximum(0, StepsToMove), 0, 0, "", "Position: " & VB6.Format((AxisParameters(Axis).CurrentPosition * AxisParameters(Axis).StepSize), "########0.0") & " um/" & VB6.Format((AxisParameters(Axis).TargetPosition * AxisParameters(Axis).StepSize), "######0.0") & " um" & " /" & VB6.Format(4 - MotionCounter, "#0"), "")

                                End If
                            End If
                        End If
                        PreviousPresentPos = AxisParameters(Axis).CurrentPosition

                    End If
                Loop

                ' The result is the polarity-corrected count travelled from the start. MoveStage
                ' multiplies it by StepSize to report microns.
                PresentPos = AxisParameters(Axis).CurrentPosition - AxisParameters(Axis).StartPosition
            Else
                ' PresentPos keeps its default 0 here, so MoveStage reports no travel.
                Call LogActivity(AxisParameters(Axis).Stage & " motion did not start.", False, False, False, Color.Red)
            End If
        Else
            PresentPos = AxisParameters(Axis).CurrentPosition
        End If


        ' Stop motion
        If State.PANICSWITCH = False Then
            ' A latched panic gets no stop here, since CheckPanicSwitch has already stopped and
            ' reset the stages. A limit or collision flag gives a kill without backlash. With
            ' FeedBackMode and movement the axis gets a non-kill stop without backlash. Otherwise
            ' the axis is killed, with the backlash step only if it moved.
            If State.LIMITSWITCH = True Or State.COLLISIONSWITCH = True Then
                Call StopAxisMotion(Axis, True, False)
            Else
                If FeedBackMode = True And AxisParameters(Axis).StageMoving = True Then
                    ' Stop motion
                    Call StopAxisMotion(Axis, False, False)

                Else
                    If AxisParameters(Axis).StageMoving = True Then
                        Call StopAxisMotion(Axis, True, True)
                    Else
                        Call StopAxisMotion(Axis, True, False)
                    End If
                End If
            End If
        Else
            ' Stop motion
        End If

        ' The progress display, the collision override and the jog status are cleared on every
        ' path before the count is returned.
        Call ShowProgress(0, 0, 0, 0, 0, "", "", "")

        State.DisableCollision = False
        State.StageStatus = "Idle"

        JogMotion = PresentPos
    End Function

    Public Function MoveNanoStage(ByVal StageToMove As String, ByVal TargetPosition As Single, ByVal StageVelocity As Single, ByVal SensorRead As Boolean) As Boolean
        ' Command to the nano-motion stage
        ' Return LoadReady status


    End Function

    ''' <summary>
    ''' Reads a digital input byte through the FLEX card at Address. Axis only selects the card
    ''' type, after resolving an "X Axis" or "Y Axis" alias. Other card types, and negative axes,
    ''' return the Byte default 0.
    ''' </summary>
    Public Function DigitalIn_Motion(ByRef Axis As Short, ByRef Address As Short) As Byte
        ' Function to read digital input from the motion card
        Dim CardType As String


        If Axis >= 0 Then
            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
            End If

            Select Case CardType
                Case "NI", "STN"
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    DigitalIn_Motion = DigitalIn_FLEX(Address)
                Case "STP", "STE"
                Case "PI", "Serial"

            End Select
        End If

    End Function

    ''' <summary>
    ''' Writes OutValue to Address through the FLEX card and returns True for every input. Axis is
    ''' passed ByRef, so resolving an "X Axis" or "Y Axis" alias also changes the caller's variable
    ''' to the borrowed index.
    ''' </summary>
    Public Function DigitalOut_Motion(ByRef Axis As Short, ByRef Address As Short, ByRef OutValue As Byte) As Boolean
        ' Function that outputs an output value to a bit/card
        Dim CardType As String

        DigitalOut_Motion = True

        If Axis >= 0 Then

            CardType = AxisParameters(Axis).StageController
            If CardType = "X Axis" Then
                CardType = AxisParameters(StageToAxis("X")).StageController
                Axis = StageToAxis("X")
            End If
            If CardType = "Y Axis" Then
                CardType = AxisParameters(StageToAxis("Y")).StageController
                Axis = StageToAxis("Y")
            End If

            Select Case CardType
                Case "NI", "STN"
                Case "FLEX-S", "FLEX-N", "FLEX-J", "FLEX-IDC", "FLEX-IPZ", "STN-R", "FLEX-C"
                    DigitalOut_FLEX(Address, OutValue)
                Case "STP", "STE"
                Case "PI", "Serial"
            End Select
        End If

    End Function

    ''' <summary>
    ''' Reports contact when the force reading has moved from its start value and the resulting
    ''' force exceeds a comparator threshold. It is skipped, with False returned, when no hardware
    ''' or IO brand is fitted or the start voltage is 0. The first test passes if the reading times
    ''' the sensitivity is at least the start, or the reading is at most the start times the
    ''' sensitivity. Example with sensitivity 2 and start 1 V: 0.6 V passes the first clause, and
    ''' 0.4 V passes the second.
    ''' </summary>
    Public Function CollisionWithSurface(ByRef ForceSensorStart As Single) As Boolean
        ' Routine to test if collision has occurred
        ' Return True or false

        Dim AmountOfForceChange As Single
        Dim ForceSensorEnd As Single, VoltsToMicronsSens As Single


        '**********************************************************************************

        CollisionWithSurface = False
        ' Both outputs are cleared first, so State.COLLISIONSWITCH reflects only this test.
        ' JogMotion reads that flag to choose a kill stop.
        State.COLLISIONSWITCH = False

        ' Once the voltage test passes, the force is taken from the reading minus the sensor zero.
        ' The threshold simplifies to the magnitude of tolerance times range divided by reference
        ' volts times gain. Example: tolerance 0.1, reference 10, range 100, gain 1 gives 1.0, so
        ' the rounded force must exceed 1.0. A threshold of 0 never reports contact.
        If Setup.InstrumentHardwareFitted = True Then

            ' Computer identifies an IO brand
            '**********************************************************************************
            If Setup.IOBrand <> "(None)" Then

                ' Surface has been previously detected
                If ForceSensorStart <> 0 Then
                    ' Acquire data from buffers and convert to real units (mV)
                    Call AcquireReadChannels()

                    ' Check if force is greater than previous and greater than the pre-determined mN limit
                    If Math.Abs(ForceSensor.VoltsSensor * ForceSensor.CollisionSensitivity) >= Math.Abs(ForceSensorStart) Or Math.Abs(ForceSensor.VoltsSensor) <= Math.Abs(ForceSensorStart * ForceSensor.CollisionSensitivity) Then

                        ' Put force data into printable KMTY, globalautozeroOn has enabled the zero point of the sensor to be the amount at contact
                        State.CollisionForce = VoltsToData(ForceSensor.VoltsSensor - ForceSensor.VoltsSensorZero, 1, 0, ForceSensor.SensorRange * ForceSensor.PresentRangeSwitch * ForceSensor.ChannelAmpGain)

                        ' Calculate the voltage diffference between the sensor and Unison before collision is detected
                        VoltsToMicronsSens = Math.Abs(2 * ((Actuator.ComparatorTolerance / (2 * Setup.IORefVolts)) * ForceSensor.PresentRange / Actuator.ComparatorGain))

                        ' Unison gives a greater reading than comparator
                        If Math.Round(Math.Abs(State.CollisionForce), 3) > VoltsToMicronsSens And VoltsToMicronsSens <> 0 Then
                            ' Hysteris says a collision has occured
                            If State.CollisionForce <> 0 Then
                                ' The force is stored in State.CollisionForce whenever the voltage
                                ' test passes, even when no contact is reported. JogMotion's log
                                ' line reads that stored value.
                                CollisionWithSurface = True
                                State.COLLISIONSWITCH = True
                            End If
                        End If
                    End If
                Else
                    ' Surface not previously detected
                End If
            Else
                ' With no IO brand the force is not read and State.CollisionForce keeps its
                ' previous value.
                CollisionWithSurface = False
            End If
        Else
            ' No hardware fitted
            CollisionWithSurface = False
        End If

    End Function


End Module
