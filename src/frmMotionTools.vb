' Gives the operator stage-motion tools: a pattern choice filled on load, a calibration run that
' contacts the surface in that pattern, a stage-controller reset and a diagnostics window.
' Calibration only proceeds after the user confirms and while Setup.HeadPosition is "WorkingD",
' and it leaves the stage with a jump right once the pattern is done. The reset and diagnostics
' buttons act only when Setup.InstrumentHardwareFitted is set, and otherwise explain that they are
' unavailable in simulation mode. The IsInitializing flag is shared between the load handler and
' the reset button.
Partial Public Class frmMotionTools
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only while the load handler fills the pattern list, and cmdReset_Click skips its reset
    ''' while it is set.
    ''' </summary>
    Private IsInitializing As Boolean

    Private Sub frm_MotionTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        IsInitializing = True


        ' locate dot pattern selection
        cmbPattern.Items.Add("Single dot")
        cmbPattern.Items.Add("Dash")
        cmbPattern.Items.Add("Vertical bar")
        cmbPattern.Items.Add("Cross")
        ' Selects the default pattern, so unless it is changed cmdCalibrate_Click takes the
        ' no-move "Single dot" branch.
        cmbPattern.Text = "Single dot"

        IsInitializing = False

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub

    Private Sub cmdCalibrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalibrate.Click

        ' start exposure sequence
        ' ask if ok to do this first
        Dim iType As Integer = 0
        Dim sTemp As String
        ' The calibration sequence runs only when the reply is 1, and any other reply ends the
        ' handler with no motion.
        Dim iChoice As Integer = DisplayMessage("Warning: This function will contact the surface" & vbNewLine & "and move automatically from tip to scope. Continue?", 1, "Warning")
        If iChoice = 1 Then

            If Setup.HeadPosition = "WorkingD" Then

                ' start sequence

                If Setup.StageLocation <> "Indenter" Then
                    ' StageLocation is read again on the next check, so the pattern runs only if
                    ' it reads "Indenter" after these calls.
                    frmInstrument.CommandZeroPosition()
                    frmInstrument.CommandJumpLeft()
                End If

                If Setup.StageLocation = "Indenter" Then
                    ' process points depending on pattern option selected
                    frmInstrument.CommandZeroPosition()
                    CommandAutoSurfaceFind()
                    Wait(1.0)
                    sTemp = cmbPattern.Text
                    ' Every pattern first contacts at the centre, then at offsets of the X step
                    ' size. For example, with step text "50", "Vertical bar" moves back 50,
                    ' contacts, moves forward 100 (ending 50 past centre), contacts, then returns
                    ' to centre. Val yields 0 for non-numeric text, so no offset is applied.
                    Select Case sTemp
                        Case "Single dot"
                            ' single dot - no move necessary
                        Case "Vertical bar"
                            frmInstrument.StageBack(Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            frmInstrument.StageForward(2 * Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            ' move back to centre
                            frmInstrument.CommandZeroXY()

                        Case "Dash"
                            frmInstrument.StageRight(Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            frmInstrument.StageLeft(2 * Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            ' move back to centre
                            frmInstrument.CommandZeroXY()
                        ' Runs the dash moves, re-centres, then runs the bar moves, giving five
                        ' contacts in total including the centre one.
                        Case "Cross"
                            frmInstrument.StageRight(Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            frmInstrument.StageLeft(2 * Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            ' move back to centre
                            frmInstrument.CommandZeroXY()
                            frmInstrument.StageBack(Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            frmInstrument.StageForward(2 * Val(frmInstrument.cmbStepSizeX.Text))
                            CommandAutoSurfaceFind()
                            Wait(1.0)
                            ' move back to centre
                            frmInstrument.CommandZeroXY()
                        ' This text is never added to the list, so this branch does nothing.
                        Case "X"
                            ' no cases defined yet
                    End Select

                    ' Runs after every pattern, including a pattern text that matches no case.
                    frmInstrument.CommandJumpRight()

                End If

            Else
                ' Includes the current head position so the user can see why the run was refused.
                sTemp = "Warning. Must be at working distance to begin." & vbNewLine _
                    & "Presently at " & Setup.HeadPosition
                iType = 0
                iChoice = DisplayMessage(sTemp, iType, "Warning")
                Exit Sub

            End If


        End If

    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click

        If Setup.InstrumentHardwareFitted Then
            If IsInitializing = False Then
                ' initialise
                Dim sTemp As String
                ' The instrument timer is disabled around the controller reinitialisation and
                ' re-enabled before the position is zeroed.
                sTemp = "Disabled"
                InstrumentTimer(sTemp)

                ' re-set the card
                ' NB: effectively the same as a power cycle of the card
                InitialiseStageMotion()

                sTemp = "Enabled"
                InstrumentTimer(sTemp)

                frmInstrument.CommandZeroPosition()
            End If
        Else
            ' In simulation mode the handler only shows this notice.
            Dim c As String = "This button reinitialises the stage controller." & _
            vbNewLine & "Not available in simulation mode."
            Dim t As Integer = 0
            Dim s As String = "Attention"
            Dim r As Integer = DisplayMessage(c, t, s)
        End If

    End Sub

    Private Sub cmdDiagnostics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagnostics.Click
        ' Shares the hardware gate used by the reset button.
        If Setup.InstrumentHardwareFitted Then
            ' pop up test data window
            frmDiagMotion.Show()
        Else
            Dim c As String = "This button displays the Motion Diagnostics window." & _
            vbNewLine & "Not available in simulation mode."
            Dim t As Integer = 0
            Dim s As String = "Attention"
            Dim r As Integer = DisplayMessage(c, t, s)
        End If
    End Sub
End Class
