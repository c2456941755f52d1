' Enables and disables the instrument form's controls from the current test and hardware state.
' SetButtonPermissions reads Test.AcquisitionControlMethod, State.IndenterPosition and
' State.TestControlMethod to set the approach, set-force, stop and zeroing buttons and the unit
' label. When the Dynamic form is open, it also sets that form's control-mode options. It then
' uses the T-axis stage controller from AxisParameters and Setup.StageLocation to choose one
' enabled jump direction and the checked AFM/Scope option, and writes State.JumpTarget back when
' the stage is at Scope or AFM. The manual Z, X and Y stage images are only disabled here, for
' axes whose controller is "(None)".
Partial Public Class frmInstrument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With LockButtons True, only the six motion and zeroing buttons change; the jump buttons,
    ''' reset, stage images, unit label and Dynamic options keep whatever state they already had.
    ''' </summary>
    Public Sub SetButtonPermissions(ByVal LockButtons As Boolean)

        'Disable the stage jump buttons if the Stage Controller is set to None
        If LockButtons = True Then
            cmdSurfaceApproach.Enabled = False
            cmdAutoSurfaceFind.Enabled = False
            cmdSetForce.Enabled = False
            ' The actuator stop is the only one of these buttons left enabled while locked.
            cmdActuatorStop.Enabled = True
            cmdZeroForce.Enabled = False
            cmdZeroDepth.Enabled = False
        Else
            ' A method other than Force, MEMS, Rheology or Depth matches no case, so the motion
            ' buttons, lblUnits and the Dynamic options keep their previous state.
            Select Case Test.AcquisitionControlMethod
                Case "Force"
                    ' Surface and Gap are treated alike as the indenter being at the sample.
                    ' There, the approach and surface-find buttons are off and Set Force is on;
                    ' any other position reverses this.
                    If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                        cmdSurfaceApproach.Enabled = False
                        cmdAutoSurfaceFind.Enabled = False
                        cmdSetForce.Enabled = True
                        cmdActuatorStop.Enabled = True
                        cmdZeroForce.Enabled = False
                        cmdZeroDepth.Enabled = True

                        ' The Dynamic form's mode options follow one rule in every branch:
                        ' disabled at Surface or Gap, enabled elsewhere. They are only touched
                        ' when FormOpen reports that form open.
                        If FormOpen("Dynamic") = True Then
                            frmDynamic.optForceControl.Enabled = False
                            frmDynamic.optDepthControl.Enabled = False
                            frmDynamic.optMEMSControl.Enabled = False
                            frmDynamic.optRheologyControl.Enabled = False
                        End If
                    Else
                        cmdSurfaceApproach.Enabled = True
                        cmdAutoSurfaceFind.Enabled = True
                        cmdSetForce.Enabled = False
                        ' In Force mode the actuator stop stays enabled away from the surface,
                        ' unlike the MEMS/Rheology and Depth off-surface branches, which disable
                        ' it.
                        cmdActuatorStop.Enabled = True
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True

                        If FormOpen("Dynamic") = True Then
                            frmDynamic.optForceControl.Enabled = True
                            frmDynamic.optDepthControl.Enabled = True
                            frmDynamic.optMEMSControl.Enabled = True
                            frmDynamic.optRheologyControl.Enabled = True
                        End If
                    End If
                    ' lblUnits is set once for both Force branches, while the other cases set it
                    ' inside each branch.
                    lblUnits.Text = "mN"

                ' MEMS and Rheology share one set of rules and always show "um". At the surface,
                ' Zero Force is enabled and Zero Depth is disabled, the reverse of Force mode.
                Case "MEMS", "Rheology"
                    If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                        cmdAutoSurfaceFind.Enabled = False
                        cmdSurfaceApproach.Enabled = False
                        cmdSetForce.Enabled = True
                        cmdActuatorStop.Enabled = True
                        lblUnits.Text = "um"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = False

                        If FormOpen("Dynamic") = True Then
                            frmDynamic.optForceControl.Enabled = False
                            frmDynamic.optDepthControl.Enabled = False
                            frmDynamic.optMEMSControl.Enabled = False
                            frmDynamic.optRheologyControl.Enabled = False
                        End If
                    Else
                        cmdAutoSurfaceFind.Enabled = True
                        cmdSurfaceApproach.Enabled = True
                        cmdSetForce.Enabled = False
                        cmdActuatorStop.Enabled = False
                        lblUnits.Text = "um"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True

                        If FormOpen("Dynamic") = True Then
                            frmDynamic.optForceControl.Enabled = True
                            frmDynamic.optDepthControl.Enabled = True
                            frmDynamic.optMEMSControl.Enabled = True
                            frmDynamic.optRheologyControl.Enabled = True
                        End If
                    End If

                Case "Depth"
                    ' At the surface with a Force test control method, the buttons match the
                    ' off-surface layout, but the Dynamic options are still disabled. For example,
                    ' Depth with IndenterPosition "Gap" and TestControlMethod "Force" enables
                    ' approach and surface find, disables Set Force and Stop, and shows "mN".
                    If (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") And State.TestControlMethod = "Force" Then
                        cmdAutoSurfaceFind.Enabled = True
                        cmdSurfaceApproach.Enabled = True
                        cmdSetForce.Enabled = False
                        cmdActuatorStop.Enabled = False
                        lblUnits.Text = "mN"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True

                        If FormOpen("Dynamic") = True Then
                            frmDynamic.optForceControl.Enabled = False
                            frmDynamic.optDepthControl.Enabled = False
                            frmDynamic.optMEMSControl.Enabled = False
                            frmDynamic.optRheologyControl.Enabled = False
                        End If
                    Else
                        ' Reached at the surface only when TestControlMethod is not "Force"; this
                        ' gives the same layout as MEMS/Rheology at the surface, with "um" units.
                        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                            cmdAutoSurfaceFind.Enabled = False
                            cmdSurfaceApproach.Enabled = False
                            cmdSetForce.Enabled = True
                            cmdActuatorStop.Enabled = True
                            lblUnits.Text = "um"
                            cmdZeroForce.Enabled = True
                            cmdZeroDepth.Enabled = False

                            If FormOpen("Dynamic") = True Then
                                frmDynamic.optForceControl.Enabled = False
                                frmDynamic.optDepthControl.Enabled = False
                                frmDynamic.optMEMSControl.Enabled = False
                                frmDynamic.optRheologyControl.Enabled = False
                            End If
                        Else
                            ' Away from the surface, Depth mode shows "mN" and re-enables the
                            ' Dynamic options.
                            cmdAutoSurfaceFind.Enabled = True
                            cmdSurfaceApproach.Enabled = True
                            cmdSetForce.Enabled = False
                            cmdActuatorStop.Enabled = False
                            lblUnits.Text = "mN"
                            cmdZeroForce.Enabled = True
                            cmdZeroDepth.Enabled = True

                            If FormOpen("Dynamic") = True Then
                                frmDynamic.optForceControl.Enabled = True
                                frmDynamic.optDepthControl.Enabled = True
                                frmDynamic.optMEMSControl.Enabled = True
                                frmDynamic.optRheologyControl.Enabled = True
                            End If
                        End If
                    End If
            End Select

            ' With no controller on the T axis, every jump button and reset is disabled and the
            ' jump radio options are left as they were.
            If AxisParameters(StageToAxis("T")).StageController = "(None)" Then
                cmdJumpLeft.Enabled = False
                cmdJumpRight.Enabled = False
                cmdJumpForward.Enabled = False
                cmdJumpBack.Enabled = False
                cmdReset.Enabled = False
            Else
                ' In each case below, exactly one of the four jump buttons ends up enabled. A
                ' T-axis controller of "Y Axis" selects the back/forward pair, and any other value
                ' selects the left/right pair.
                Select Case Setup.StageLocation
                    Case "Indenter"
                        ' At the indenter, reset is off and the radio option only mirrors the
                        ' stored State.JumpTarget; any value other than "AFM" checks Scope.
                        cmdReset.Enabled = False

                        If State.JumpTarget = "AFM" Then
                            optAFM.Checked = True
                        Else
                            optScope.Checked = True
                        End If

                        ' From the indenter, the enabled direction is Forward or Right, the
                        ' opposite of the Back or Left direction enabled from Scope, AFM or an
                        ' unrecognised location.
                        If AxisParameters(StageToAxis("T")).StageController = "Y Axis" Then
                            cmdJumpBack.Enabled = False
                            cmdJumpForward.Enabled = True
                            cmdJumpLeft.Enabled = False
                            cmdJumpRight.Enabled = False
                        Else
                            cmdJumpBack.Enabled = False
                            cmdJumpForward.Enabled = False
                            cmdJumpLeft.Enabled = False
                            cmdJumpRight.Enabled = True
                        End If

                    Case "Scope"
                        optScope.Checked = True
                        ' Reset is enabled only when the stage location is Scope or AFM.
                        cmdReset.Enabled = True
                        If AxisParameters(StageToAxis("T")).StageController = "Y Axis" Then
                            cmdJumpBack.Enabled = True
                            cmdJumpForward.Enabled = False
                            cmdJumpLeft.Enabled = False
                            cmdJumpRight.Enabled = False
                        Else
                            cmdJumpBack.Enabled = False
                            cmdJumpForward.Enabled = False
                            cmdJumpLeft.Enabled = True
                            cmdJumpRight.Enabled = False
                        End If

                        ' Being at the scope makes Scope the stored jump target, so later calls
                        ' made from the Indenter location check optScope.
                        State.JumpTarget = "Scope"

                    Case "AFM"
                        optAFM.Checked = True
                        cmdReset.Enabled = True

                        If AxisParameters(StageToAxis("T")).StageController = "Y Axis" Then
                            cmdJumpBack.Enabled = True
                            cmdJumpForward.Enabled = False
                            cmdJumpLeft.Enabled = False
                            cmdJumpRight.Enabled = False
                        Else
                            cmdJumpBack.Enabled = False
                            cmdJumpForward.Enabled = False
                            cmdJumpLeft.Enabled = True
                            cmdJumpRight.Enabled = False

                        End If

                        ' Being at the AFM makes AFM the stored jump target, which the Indenter
                        ' and Else cases read on later calls.
                        State.JumpTarget = "AFM"

                    ' An unrecognised stage location keeps reset off and takes the radio option
                    ' from State.JumpTarget, like Indenter, but enables Back or Left like Scope
                    ' and AFM.
                    Case Else
                        cmdReset.Enabled = False

                        If State.JumpTarget = "AFM" Then
                            optAFM.Checked = True
                        Else
                            optScope.Checked = True
                        End If

                        If AxisParameters(StageToAxis("T")).StageController = "Y Axis" Then
                            cmdJumpBack.Enabled = True
                            cmdJumpForward.Enabled = False
                            cmdJumpLeft.Enabled = False
                            cmdJumpRight.Enabled = False
                        Else
                            cmdJumpLeft.Enabled = True
                            cmdJumpRight.Enabled = False
                            cmdJumpBack.Enabled = False
                            cmdJumpForward.Enabled = False
                        End If
                End Select
            End If
            ' These axis checks only disable the images; nothing in this method sets them back to
            ' True, so an image disabled earlier stays disabled here even after a controller is
            ' assigned.
            If AxisParameters(StageToAxis("Z")).StageController = "(None)" Then
                imgStageZUp.Enabled = False
                imgStageZDown.Enabled = False
                imgZeroZ.Enabled = False
            End If
            If AxisParameters(StageToAxis("X")).StageController = "(None)" Then
                imgStageLeft.Enabled = False
                imgStageRight.Enabled = False
            End If
            If AxisParameters(StageToAxis("Y")).StageController = "(None)" Then
                imgStageBack.Enabled = False
                imgStageForward.Enabled = False
            End If
        End If

    End Sub

End Class
