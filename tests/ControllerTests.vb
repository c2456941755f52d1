Imports System.Linq

''' <summary>The controller (frmInstrument) and the motion tools, on the simulated instrument.</summary>
Public Class ControllerTests
    Inherits MainMenuArea

    ''' <summary>
    ''' Reads the activity log as shown in the main menu's text box, one entry per line, so the
    ''' tests match the text a user would see rather than any internal record.
    ''' </summary>
    Private Shared Function LogLines() As String()
        Return Menu.txtActivityLog.Lines
    End Function

    <Fact>
    Public Sub ActuatorCommandsActOnTheSimulatedSensors()
        ' Job and Controller come from MainMenuArea; each test's body runs as one unit, and State,
        ' Setup and the sensors start from the shipped files again for the next test.
        Job(Sub()
                Dim Instrument = Controller()
                ' Called with False so the instrument's buttons are enabled from the present
                ' State; the jump and reset checks later in this class rely on the same call after
                ' changing setup values.
                Instrument.SetButtonPermissions(False)
                ' The log is cleared first so that Assert.Contains below can only match lines
                ' written by these clicks.
                Click(Menu.cmdClear)
                Instrument.cmdZeroForce.PerformClick()
                Assert.True(ForceSensor.SensorInitialised)
                Instrument.cmdZeroDepth.PerformClick()
                Assert.True(DepthSensor.SensorInitialised)
                ' Both lines are matched whole, so any change to their wording or trailing spaces
                ' breaks these checks.
                Assert.Contains("Zero Force achieved.", LogLines())
                Assert.Contains("Zero Depth achieved.", LogLines())

                ' The set-force box is read when approach runs: "1" here gives a ValuePresent of
                ' 1.0 once the surface is reached.
                Instrument.txtSetForce.Text = "1"
                Instrument.cmdSurfaceApproach.PerformClick()
                Assert.Equal("Surface", State.IndenterPosition)
                ' ValuePresent is a Single, so the expected values are written as Single literals
                ' (1.0F) to keep Assert.Equal on one type.
                Assert.Equal(1.0F, ForceSensor.ValuePresent)
                ' On the surface the force can be set, and approach is off.
                Assert.True(Instrument.cmdSetForce.Enabled)
                Assert.False(Instrument.cmdSurfaceApproach.Enabled)
                Instrument.txtSetForce.Text = "2"
                Instrument.cmdSetForce.PerformClick()
                Assert.Equal(2.0F, ForceSensor.ValuePresent)
                ' The log line is trimmed before comparing, since the achieved force is written as
                ' "2.000 mN achieved." with padding around it.
                Assert.Contains(LogLines(), Function(Line) Line.Trim() = "2.000 mN achieved.")

                ' Stop withdraws to "WorkingD" and drops the force to 0, which turns approach back
                ' on; the three asserts below check these together.
                Instrument.cmdActuatorStop.PerformClick()
                Assert.Equal("WorkingD", State.IndenterPosition)
                Assert.Equal(0.0F, ForceSensor.ValuePresent)
                Assert.True(Instrument.cmdSurfaceApproach.Enabled)

                ' From the working distance in simulation the autofind leaves the position
                ' unchanged and logs no failure, and no message box is raised.
                Instrument.cmdAutoSurfaceFind.PerformClick()
                Assert.Equal("WorkingD", State.IndenterPosition)
                Assert.DoesNotContain("Autofind was not successful.", LogLines())
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub HalfTheSmallestXStepIsListedAndMovedAsSuch()
        Job(Sub()
                ' The X axis step size is changed before Controller is fetched, so the step list
                ' built with the window reflects 0.1.
                AxisParameters(StageToAxis("X")).StepSize = 0.1
                Dim Instrument = Controller()
                ' Index 2 is the third entry of the step list; the test expects that entry to jog
                ' X by exactly 0.5.
                Instrument.cmbStepSizeX.SelectedIndex = 2
                Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Left)
                ' The third argument asks for equality to three decimal places, so a Single such
                ' as 0.5000001 still passes.
                Assert.Equal(0.5, State.CurrentX, 3)
            End Sub)
    End Sub

    <Fact>
    Public Sub JogsMoveEachAxisByItsStep()
        Job(Sub()
                Dim Instrument = Controller()
                ' Only the X and Z boxes are set: the Y jogs below also move by 5, so forward and
                ' back use the X step box.
                Instrument.cmbStepSizeX.Text = "5"
                Instrument.cmbStepSizeZ.Text = "2.5"
                Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Left)
                ' Worked trace for X: +5 to the right gives 5, then two jogs left give 5 - 5 - 5 =
                ' -5.
                Assert.Equal(5.0F, State.CurrentX)
                Mouse(Instrument.imgStageLeft, "MouseUp", MouseButtons.Left)
                Mouse(Instrument.imgStageLeft, "MouseUp", MouseButtons.Left)
                Assert.Equal(-5.0F, State.CurrentX)
                ' StepSizeX keeps the signed size of the last jog, here -5 from the last left
                ' move, not the box value.
                Assert.Equal(-5.0F, State.StepSizeX)
                ' Y: back gives +5, then forward returns it to 0; Z: up gives +2.5 and two jogs
                ' down give 2.5 - 2.5 - 2.5 = -2.5.
                Mouse(Instrument.imgStageBack, "MouseUp", MouseButtons.Left)
                Assert.Equal(5.0F, State.CurrentY)
                Mouse(Instrument.imgStageForward, "MouseUp", MouseButtons.Left)
                Assert.Equal(0.0F, State.CurrentY)
                Mouse(Instrument.imgStageZUp, "MouseUp", MouseButtons.Left)
                Assert.Equal(2.5F, State.CurrentZ)
                Mouse(Instrument.imgStageZDown, "MouseUp", MouseButtons.Left)
                Mouse(Instrument.imgStageZDown, "MouseUp", MouseButtons.Left)
                Assert.Equal(-2.5F, State.CurrentZ)

                ' The right button pans while held and stops on release.
                Mouse(Instrument.imgStageRight, "MouseDown", MouseButtons.Right)
                Assert.Equal("Panning", State.StageStatus)
                Assert.False(State.JoystickEnabled)
                Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Right)
                Assert.Equal("Idle", State.StageStatus)
                Assert.True(State.JoystickEnabled)
                ' Panning with the right button changes no counter: X is still the -5 left by the
                ' left-button jogs.
                Assert.Equal(-5.0F, State.CurrentX)
            End Sub)
    End Sub

    <Fact>
    Public Sub XYMovesAreRefusedWhileTheIndenterTouches()
        Job(Sub()
                Dim Instrument = Controller()
                Instrument.cmbStepSizeX.Text = "5"
                ' Setting the contact position directly lets both the right jog and the go-to-zero
                ' click be tried while touching.
                State.IndenterPosition = "Surface"
                Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Left)
                Mouse(Instrument.imgZeroXY, "MouseUp", MouseButtons.Left)
                ' One message per refused move, so the list holds the same text twice, in order.
                Assert.Equal({"Indenter is still in contact with specimen.", "Indenter is still in contact with specimen."}, Messages)
                Assert.Equal(0.0F, State.CurrentX)
                ' Contact is withdrawn before the job ends, leaving State in a non-contact
                ' position.
                State.IndenterPosition = "WorkingD"
            End Sub)
    End Sub

    <Fact>
    Public Sub ZeroCountersAndGoToZeroOrTypedPosition()
        Job(Sub()
                Dim Instrument = Controller()
                ' MoveStage is called directly to place the stage at X 5, Y -2.5, Z 2.5 before the
                ' zero buttons are tried.
                MoveStage("X", 5, 0, False, True, False, True)
                MoveStage("Y", -2.5, 0, False, True, False, True)
                MoveStage("Z", 2.5, 0, False, True, False, True)
                ' With Absolute unticked the XY button goes to zero: X and Y return to 0 while Z
                ' keeps its 2.5 until the Z button is used.
                Instrument.chkAbsolute.Checked = False
                Mouse(Instrument.imgZeroXY, "MouseUp", MouseButtons.Left)
                Assert.Equal({0.0F, 0.0F, 2.5F}, {State.CurrentX, State.CurrentY, State.CurrentZ})
                Mouse(Instrument.imgZeroZ, "MouseUp", MouseButtons.Left)
                Assert.Equal(0.0F, State.CurrentZ)

                Instrument.chkAbsolute.Checked = True
                ' Ticking Absolute shows the go-to boxes; the XY button then moves to the typed
                ' values instead of to zero.
                Assert.True(Instrument.txtGoToX.Visible And Instrument.txtGoToY.Visible)
                Instrument.txtGoToX.Text = "6.25"
                Instrument.txtGoToY.Text = "-5"
                Mouse(Instrument.imgZeroXY, "MouseUp", MouseButtons.Left)
                ' Typed "6.25" and "-5" are parsed into the targets, giving CurrentX 6.25 and
                ' CurrentY -5.
                Assert.Equal({6.25F, -5.0F}, {State.CurrentX, State.CurrentY})
                Instrument.chkAbsolute.Checked = False
                Assert.False(Instrument.txtGoToX.Visible)

                ' Zero position makes the present place the origin.
                Instrument.cmdZeroPosition.PerformClick()
                Assert.Equal({0.0F, 0.0F, 0.0F}, {State.CurrentX, State.CurrentY, State.CurrentZ})
            End Sub)
    End Sub

    <Fact>
    Public Sub JumpToTheScopeStoreTheSpacingAndJumpBack()
        Job(Sub()
                Dim Instrument = Controller()
                ' With these spacings a jump right moves T by 5 and Y by 2.5, so the X spacing is
                ' carried on the T axis.
                Setup.StageScopeSpacingX = 5
                Setup.StageScopeSpacingY = 2.5
                Instrument.SetButtonPermissions(False)
                Assert.Equal("Indenter", Setup.StageLocation)
                Assert.True(Instrument.optScope.Checked)
                Instrument.cmdJumpRight.PerformClick()
                Assert.Equal("Scope", Setup.StageLocation)
                ' The location changes only after the move, and the buttons swap: jump left and
                ' reset on, jump right off.
                Assert.Equal(5.0F, State.CurrentT)
                Assert.Equal(2.5F, State.CurrentY)
                Assert.True(Instrument.cmdJumpLeft.Enabled And Instrument.cmdReset.Enabled)
                Assert.False(Instrument.cmdJumpRight.Enabled)

                ' At the scope the feature is centred by hand, and Reset adds that offset to the
                ' spacing, saved to Ibis.ini.
                State.CurrentX = 0
                ' Both counters are zeroed at the scope so the 2.5 jog below is the only offset
                ' Reset sees.
                State.CurrentY = 0
                Instrument.cmbStepSizeX.Text = "2.5"
                Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Left)
                Instrument.cmdReset.PerformClick()
                ' Worked trace: spacing 5 plus the 2.5 centring jog gives 7.5, shown as "7.5 um",
                ' and X is zeroed at the scope.
                Assert.Equal(7.5F, Setup.StageScopeSpacingX)
                Assert.Equal("7.5 um", Instrument.lblScopeSpacing.Text)
                Assert.Equal(0.0F, State.CurrentX)
                ' Re-reading Ibis.ini with False shows the new spacing was written to the file,
                ' and that the location stays "Scope".
                ReadInstrumentParameters(State.TestINIFile, False)
                Assert.Equal(7.5F, Setup.StageScopeSpacingX)
                Assert.Equal("Scope", Setup.StageLocation)

                Instrument.cmdJumpLeft.PerformClick()
                Assert.Equal("Indenter", Setup.StageLocation)
                Assert.True(Instrument.cmdJumpRight.Enabled)
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub JogsAfterAJumpStepFromThePlaceJumpedTo()
        Job(Sub()
                Dim Instrument = Controller()
                ' A large Y spacing makes the jump's own move easy to tell apart from the 10 jog
                ' in the checks below.
                Setup.StageScopeSpacingY = 1500
                Instrument.SetButtonPermissions(False)
                Instrument.cmbStepSizeX.Text = "10"
                Instrument.cmdJumpRight.PerformClick()
                Mouse(Instrument.imgStageBack, "MouseUp", MouseButtons.Left)
                ' Y reads 10 after the jog, so the counter here counts the jog from the place
                ' jumped to.
                Assert.Equal(10.0F, State.CurrentY)
                ' Reset adds only the centring step to the spacing, and zeroes at the scope.
                Instrument.cmdReset.PerformClick()
                ' Worked trace: 1500 + 10 = 1510; the jump's own move is not added a second time.
                Assert.Equal(1510.0F, Setup.StageScopeSpacingY)
                Instrument.cmdJumpLeft.PerformClick()
                ' After the jump back each jog adds 10 to a counter that starts at 0: 10, 20, 30.
                For Each Expected In {10.0F, 20.0F, 30.0F}
                    Mouse(Instrument.imgStageBack, "MouseUp", MouseButtons.Left)
                    Assert.Equal(Expected, State.CurrentY)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub AFMTickedAtTheIndenterStaysTheJumpTargetAfterAJog()
        Job(Sub()
                Dim Instrument = Controller()
                Setup.StageAFMSpacingX = 5
                Instrument.SetButtonPermissions(False)
                ' AFM is chosen by a click and then a jog is made; the option must still be ticked
                ' afterwards, so the jog does not reset the jump target.
                Instrument.optAFM.PerformClick()
                Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Left)
                Assert.True(Instrument.optAFM.Checked)
                Instrument.cmdJumpRight.PerformClick()
                Assert.Equal("AFM", Setup.StageLocation)
            End Sub)
    End Sub

    <Fact>
    Public Sub JumpArrivesOnlyWhenItMayAndMoves()
        Job(Sub()
                Dim Instrument = Controller()
                ' In contact: refused, nothing moves.
                State.IndenterPosition = "Surface"
                ' CommandJumpRight and CommandJumpLeft are called directly, so the refusals are
                ' checked without the buttons being enabled.
                Instrument.CommandJumpRight()
                Assert.Equal("Indenter is still in contact with specimen.", Messages.Last())
                Assert.Equal("Indenter", Setup.StageLocation)
                State.IndenterPosition = "WorkingD"
                ' Already at the indenter: a jump left only says so.
                Instrument.CommandJumpLeft()
                Assert.Equal("Specimen is already at the Indenter.", Messages.Last())
                ' A zero spacing moves nothing and so never arrives.
                Setup.StageScopeSpacingX = 0
                Instrument.optScope.Checked = True
                Instrument.CommandJumpRight()
                Assert.Equal("Indenter", Setup.StageLocation)
                Assert.Equal(0.0F, State.CurrentT)
                ' No motorised T axis: the jump buttons are off and a jump only says so.
                AxisParameters(StageToAxis("T")).StageController = "(None)"
                Instrument.SetButtonPermissions(False)
                Assert.False(Instrument.cmdJumpRight.Enabled Or Instrument.cmdJumpLeft.Enabled Or Instrument.cmdReset.Enabled)
                Instrument.CommandJumpRight()
                Assert.Equal("No motorised T axis", Messages.Last())
                Assert.Equal("Indenter", Setup.StageLocation)
                ' Restored and permissions set again so the jump buttons on this window are turned
                ' back on.
                AxisParameters(StageToAxis("T")).StageController = "STP"
                Instrument.SetButtonPermissions(False)
            End Sub)
    End Sub

    <Fact>
    Public Sub HintLineAndReferencesFollowThePointerAndTheBoxes()
        Job(Sub()
                Dim Instrument = Controller()
                Mouse(Instrument.cmdSetForce, "MouseMove", MouseButtons.None)
                ' The hint is the button's tool tip with a full stop added; the length check keeps
                ' an empty tool tip from passing as ".".
                Assert.Equal(Instrument.ToolTip1.GetToolTip(Instrument.cmdSetForce) & ".", Menu.lblHint.Text)
                Assert.True(Menu.lblHint.Text.Length > 1)
                Mouse(Instrument.imgStageZUp, "MouseMove", MouseButtons.None)
                Assert.Equal("Jog Z (+) up.", Menu.lblHint.Text)
                Mouse(Instrument.cmdMotionTools, "MouseMove", MouseButtons.None)
                Assert.Equal("Display Motion Tools window.", Menu.lblHint.Text)
                Mouse(Instrument, "MouseMove", MouseButtons.None)
                Assert.Equal("", Menu.lblHint.Text)

                ForceSensor.SensorInitialised = True
                DepthSensor.SensorInitialised = True
                ' The reference not now in use is chosen, so the change always takes effect
                ' whichever value Default.tst holds.
                Instrument.cmbFReference.SelectedItem = If(Test.AcquisitionFReference = "T", "Z", "T")
                Assert.Equal(Instrument.cmbFReference.Text, Test.AcquisitionFReference)
                ' Changing a reference clears that sensor's initialised flag, so it has to be
                ' zeroed again before use.
                Assert.False(ForceSensor.SensorInitialised)
                Instrument.cmbDReference.SelectedItem = If(Test.AcquisitionDReference = "C", "Z", "C")
                Assert.Equal(Instrument.cmbDReference.Text, Test.AcquisitionDReference)
                Assert.False(DepthSensor.SensorInitialised)
            End Sub)
    End Sub

    <Fact>
    Public Sub MotionToolsIndentAPatternResetTheControllerAndOpenDiagnostics()
        Job(Sub()
                Try
                    ' Hardware fitted on the stand-ins, as the start sets it when Ibis.ini says so.
                    Setup.InstrumentHardwareFitted = True
                    Setup.IOBrand = "(None)"
                    ' InitialiseHardware returns whether hardware is fitted, and that result
                    ' replaces the flag set just before the call.
                    Setup.InstrumentHardwareFitted = InitialiseHardware(True)
                    Assert.True(Setup.InstrumentHardwareFitted)
                    ' The window is closed and fetched again so its buttons follow the hardware
                    ' setting; the Motion Tools button is shown only with hardware fitted.
                    Global.IBIS2.My.MyProject.Forms.frmInstrument.Close()
                    Dim Instrument = Controller()
                    ' The stand-in card's inputs read as tripped limit switches: a move towards
                    ' one stops at once, with a warning.
                    Instrument.cmbStepSizeX.Text = "5"
                    Click(Menu.cmdClear)
                    ' A left jog runs into the tripped switch: X stays 0 and the limit warning is
                    ' logged.
                    Mouse(Instrument.imgStageLeft, "MouseUp", MouseButtons.Left)
                    Assert.Equal(0.0F, State.CurrentX)
                    Assert.Contains("Warning, Limit switch. ", LogLines())
                    ' With limits ignored the jogs below can move, so the tools' Reset has a
                    ' position to return to 0.
                    Setup.StageIgnoreLimits = True
                    Assert.True(Instrument.cmdMotionTools.Visible)
                    Instrument.cmdMotionTools.PerformClick()
                    Dim Tools = Global.IBIS2.My.MyProject.Forms.frmMotionTools
                    Assert.True(Tools.Visible)

                    Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Left)
                    Assert.Equal(5.0F, State.CurrentX)
                    Tools.cmdReset.PerformClick()
                    Assert.Equal(0.0F, State.CurrentX)

                    Setup.HeadPosition = "WorkingD"
                    Setup.StageScopeSpacingX = 10
                    Setup.StageScopeSpacingY = 0
                    Tools.cmbPattern.Text = "Single dot"
                    Messages.Clear()
                    ' OK answers the warning box that calibration raises before it moves the head
                    ' to the surface.
                    Answers.Enqueue("cmdOK")
                    Tools.cmdCalibrate.PerformClick()
                    Assert.StartsWith("Warning: This function will contact the surface", Messages.First())
                    ' One indent (the stand-in card has no sensors, so the find reports failure),
                    ' then the specimen goes to the scope.
                    Assert.Equal(1, LogLines().Count(Function(Line) Line = "Autofind was not successful."))
                    ' Once the pattern ends, the specimen is left at the scope, 10 along X from
                    ' the indenter.
                    Assert.Equal("Scope", Setup.StageLocation)

                    Tools.cmdDiagnostics.PerformClick()
                    Assert.True(FormOpen("Motion Diagnostics"))
                Finally
                    ' The list is copied first, since closing a form while enumerating OpenForms
                    ' would change the collection being read.
                    For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If Open.Text = "Motion Diagnostics" Or Open.Text = "Motion Tools" Then Open.Close()
                    Next
                    Setup.InstrumentHardwareFitted = False
                    ' Closed again so the next Controller call builds the window for simulation.
                    Global.IBIS2.My.MyProject.Forms.frmInstrument.Close()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CalibrationPatternsIndentAroundTheCentreAndEndAtTheScope()
        Job(Sub()
                Try
                    Dim Instrument = Controller()
                    ' The pattern itself needs no hardware: the window is shown directly here,
                    ' since simulation hides its button, and the finds succeed at once.
                    Dim Tools = Global.IBIS2.My.MyProject.Forms.frmMotionTools
                    ' Shown without the button, since in simulation cmdMotionTools is hidden.
                    Tools.Show()
                    Setup.HeadPosition = "WorkingD"
                    Setup.StageScopeSpacingX = 10
                    Setup.StageScopeSpacingY = 0
                    Instrument.cmbStepSizeX.Text = "5"
                    Tools.cmbPattern.Text = "Dash"
                    ' OK is queued for the contact warning, as in the test above.
                    Answers.Enqueue("cmdOK")
                    Tools.cmdCalibrate.PerformClick()
                    ' One step right, two left, and back to the centre.
                    Assert.Equal(-10.0F, State.StepSizeX)
                    ' StepSizeX is -10, twice the 5 in the box, while X ends back at the centre,
                    ' 0.
                    Assert.Equal(0.0F, State.CurrentX)
                    Assert.Equal("Scope", Setup.StageLocation)

                    ' Away from the working distance nothing is indented.
                    Setup.HeadPosition = "Clearance"
                    ' Cleared so that Messages.Last below can only be the working-distance
                    ' warning.
                    Messages.Clear()
                    Answers.Enqueue("cmdOK")
                    Tools.cmdCalibrate.PerformClick()
                    ' The prompt is two lines joined by vbNewLine, naming the present head
                    ' position.
                    Assert.Equal("Warning. Must be at working distance to begin." & vbNewLine & "Presently at Clearance", Messages.Last())
                    Assert.Equal("Scope", Setup.StageLocation)
                Finally
                    Global.IBIS2.My.MyProject.Forms.frmMotionTools.Close()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ALayoutMoveWhoseSurfaceFindFailsReportsFailure()
        Job(Sub()
                Try
                    ' On the stand-in card the find reads no sensors and fails.
                    Setup.InstrumentHardwareFitted = True
                    Setup.InstrumentHardwareFitted = InitialiseHardware(True)
                    ' garrLayout has columns 0 to 5 and rows 0 to 1; row 1, column 3 holds the
                    ' point's height, set to 0.
                    ReDim garrLayout(5, 1)
                    garrLayout(3, 1) = 0
                    ' With the find failing, LayoutFileMove returns False; the software activity
                    ' is still set back to "Idle".
                    Assert.False(LayoutFileMove(1, 0, 0, 0, True, False))
                    Assert.Equal("Idle", State.SoftwareCurrentActivity)
                Finally
                    Setup.InstrumentHardwareFitted = False
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Binds write from libc; Count is an IntPtr to match the native size_t, and the bytes written
    ''' are returned but not checked here.
    ''' </summary>
    Private Declare Function FdWrite Lib "libc" Alias "write" (ByVal Fd As Integer, ByVal Buffer As Byte(), ByVal Count As IntPtr) As IntPtr

    ' The serial controller answers on the far end of a pseudo-terminal line, a line ended by LF.
    Private Shared Sub Reply(ByVal Near As Integer, ByVal Answer As String)
        ' ASCII encoding with an LF ending, so each Reply arrives as one line the port can read.
        Dim Bytes = System.Text.Encoding.ASCII.GetBytes(Answer & vbLf)
        ' The answer is written before the read is made, so it waits in the line's buffer until
        ' the program reads it.
        FdWrite(Near, Bytes, New IntPtr(Bytes.Length))
    End Sub

    <Fact>
    Public Sub SerialReadsSendTheMnemonicsOfSerialIniAndFailWhenNothingAnswers()
        Job(Sub()
                Dim Near = DiagnosticsTests.SerialLine()
                Try
                    ' A 500 ms timeout keeps the read that gets no answer short.
                    Menu.SerialPort1.ReadTimeout = 500
                    SerialMotion.ST = 10
                    SerialMotion.TS = "QS" : SerialMotion.TC = "QC" : SerialMotion.TT = "QT"
                    ' Each read parses the reply into the return type: "5" as Short, and "-40000"
                    ' and "40000" as the counts compared.
                    Reply(Near, "5") : Assert.Equal(5S, ReadAxisStatus_Serial(1))
                    Reply(Near, "-40000") : Assert.Equal(-40000, ReadCommand_Serial(1))
                    Reply(Near, "40000") : Assert.Equal(40000, ReadTarget_Serial(1))
                    ' One read of up to 4096 bytes takes in all that the program wrote for the
                    ' three reads.
                    Dim Sent(4095) As Byte
                    Dim Wire = System.Text.Encoding.ASCII.GetString(Sent, 0, DiagnosticsTests.FdRead(Near, Sent, New IntPtr(4096)).ToInt32())
                    ' Each command must appear on the wire with a CR ending, while replies end
                    ' with LF.
                    For Each Line In {"2,QS", "2,QC", "2,QT"}
                        Assert.Contains(Line & vbCr, Wire)
                    Next
                    ' With no answer a read gives 0 and flags the stage, a command gives False.
                    Assert.False(State.StageError)
                    ' No reply is queued, so this read times out: it returns 0 and sets
                    ' StageError, which was False just before.
                    Assert.Equal(0, ReadTarget_Serial(1))
                    Assert.True(State.StageError)
                    Assert.False(SetMotionTarget_Serial(1, 10))
                Finally
                    ' StageError is cleared and the port and line are closed even if an assert
                    ' fails, so later tests start without them.
                    State.StageError = False
                    Menu.SerialPort1.Close()
                    DiagnosticsTests.FdClose(Near)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ALayoutMoveRaisesZToTheLargestMapHeight()
        Job(Sub()
                ' With X run as the Z axis the move to the point's own height is left out, so Z
                ' stays at the largest height of the map.
                AxisParameters(StageToAxis("X")).StageController = "Z Axis"
                ' Two layout points with heights 10 and 20 in column 3; Z starts at 5.
                ReDim garrLayout(5, 2)
                garrLayout(3, 1) = 10
                garrLayout(3, 2) = 20
                MoveStage("Z", 5, 0, False, True, False, True)
                LayoutFileMove(1, 0, 0, 10, False, False)
                ' Worked trace: the largest of 10 and 20 is 20, so Z rises from 5 to 20 and stays
                ' there.
                Assert.Equal(20.0F, State.CurrentZ)
            End Sub)
    End Sub

    <Fact>
    Public Sub ALayoutMoveWarnsOnlyOfAStageThatFellShort()
        Job(Sub()
                Try
                    ' One point at height 0, so Z plays no part in this test.
                    ReDim garrLayout(5, 1)
                    garrLayout(3, 1) = 0
                    MoveStage("X", 1000, 0, False, True, False, True)
                    MoveStage("Y", 1000, 0, False, True, False, True)
                    Click(Menu.cmdClear)
                    ' From X 1000, Y 1000 the move to 500, 500 lands exactly, so no stage warning
                    ' is logged.
                    LayoutFileMove(1, 500, 500, 0, False, False)
                    Assert.Equal({500.0F, 500.0F}, {State.CurrentX, State.CurrentY})
                    Assert.DoesNotContain(LogLines(), Function(Line) Line.Contains("did not move as expected"))
                    ' On the stand-in card X's forward switch reads tripped, so X stays put.
                    Setup.InstrumentHardwareFitted = True
                    Setup.IOBrand = "(None)"
                    Setup.InstrumentHardwareFitted = InitialiseHardware(True)
                    ' The X and Y movement is reset before the second move, which goes towards X's
                    ' tripped switch.
                    ResetStageMovement("X") : ResetStageMovement("Y")
                    Click(Menu.cmdClear)
                    LayoutFileMove(1, -50, 0, 0, False, False)
                    ' X reads 0, so it never left its start; only X is named in the warning, not
                    ' Y.
                    Assert.Equal(0.0F, State.CurrentX)
                    Assert.Contains("Warning, X stage did not move as expected. ", LogLines())
                    Assert.DoesNotContain("Warning, Y stage did not move as expected. ", LogLines())
                Finally
                    Setup.InstrumentHardwareFitted = False
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ALimitStopsAStageRunOnAnotherStagesCard()
        Job(Sub()
                Try
                    ' T runs on X's card, whose forward switch reads tripped on the stand-in.
                    Setup.InstrumentHardwareFitted = True
                    Setup.IOBrand = "(None)"
                    ' T is set to run on the X axis card before InitialiseHardware, so it shares
                    ' X's switches.
                    AxisParameters(StageToAxis("T")).StageController = "X Axis"
                    Setup.InstrumentHardwareFitted = InitialiseHardware(True)
                    ' X moves away from the switch; T then moving towards it is stopped.
                    Assert.Equal(5.0F, MoveStage("X", 5, 0, False, True, False, True))
                    Click(Menu.cmdClear)
                    Assert.Equal(0.0F, MoveStage("T", -5, 0, False, True, False, True))
                    Assert.Contains("Warning, Limit switch. ", LogLines())
                Finally
                    Setup.InstrumentHardwareFitted = False
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub AMoveEitherWayAtTheScopeTestsForContactPast90Percent()
        Job(Sub()
                ' The channel and volts are saved here and restored in Finally, since the test
                ' changes both.
                Dim Channel = ForceSensor.ChannelSensor, Volts = ForceSensor.VoltsSensor
                Try
                    Setup.InstrumentHardwareFitted = True
                    Setup.InstrumentHardwareFitted = InitialiseHardware(True)
                    Setup.StageIgnoreLimits = True
                    Setup.StageLocation = "Scope"
                    ' The force sensor is read on input 1, wired back from output 1: 2 V there
                    ' against 0.1 V when each move starts is contact.
                    ForceSensor.ChannelSensor = 1
                    ' Output 1 is set to 2 V, so input 1 reads 2 V throughout both moves.
                    DiagnosticsTests.Signal(1, 2)
                    For Each Distance In {50.0F, -50.0F}
                        ' The baseline is set to 0.1 V again before each move, so the second
                        ' direction is tested from the same start.
                        ForceSensor.VoltsSensor = 0.1
                        Click(Menu.cmdClear)
                        Dim Moved = MoveStage("X", Distance, 0, False, True, False, True)
                        ' Worked range: 90% of 50 is 45, so the move is expected to stop between
                        ' 45 and 49, short of the full 50, in either direction.
                        Assert.InRange(Math.Abs(Moved), 45.0F, 49.0F)
                        Assert.Contains(LogLines(), Function(Line) Line.StartsWith("Warning, surface detected at"))
                    Next
                Finally
                    ' Output 1 is set back to 0 V, so the signal does not reach later tests.
                    DiagnosticsTests.Signal(1, 0)
                    ForceSensor.ChannelSensor = Channel : ForceSensor.VoltsSensor = Volts
                    Setup.InstrumentHardwareFitted = False
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub MotionToolsAreForFittedHardwareOnly()
        Job(Sub()
                ' Closed first so the window is built again for simulation, with the tools button
                ' hidden.
                Global.IBIS2.My.MyProject.Forms.frmInstrument.Close()
                Dim Instrument = Controller()
                Assert.False(Instrument.cmdMotionTools.Visible)
                Click(Instrument.cmdMotionTools)
                ' Single also checks that the click gave exactly one message box.
                Assert.Contains("Not available in simulation mode.", Messages.Single())
                Assert.False(FormOpen("Motion Tools"))
            End Sub)
    End Sub
End Class
