' Routes pointer hints from the instrument form's controls to the main menu's hint line, and
' handles the absolute-move checkbox and the force and depth reference lists. Moving over the bare
' form clears the hint, most controls show their own tooltip text, and three show fixed text
' instead. A change to either reference list marks that sensor as not initialised and stores the
' chosen text on the test, except while the form is still initialising.
Option Strict Off
Option Explicit On
Partial Public Class frmInstrument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the main menu's hint when the pointer is over the form background rather than over a control.
    ''' </summary>
    Private Sub frmInstrument_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        frmMainMenu.lblHint.Text = ""
    End Sub

    ''' <summary>
    ''' Puts the control's tooltip on the main menu's hint line, as a sentence.
    ''' </summary>
    Private Sub Hint_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) _
        Handles cmdActuatorStop.MouseMove, cmdAutoSurfaceFind.MouseMove, cmdJumpLeft.MouseMove, cmdJumpRight.MouseMove, _
        cmdReset.MouseMove, cmdSetForce.MouseMove, cmdSurfaceApproach.MouseMove, cmdZeroDepth.MouseMove, cmdZeroForce.MouseMove, _
        cmdZeroPosition.MouseMove, imgStageBack.MouseMove, imgStageForward.MouseMove, imgStageLeft.MouseMove, imgStageRight.MouseMove, _
        imgStageZLeft.MouseMove, imgStageZRight.MouseMove, imgZeroXY.MouseMove, imgZeroZ.MouseMove
        ' One handler serves every listed control: eventSender picks which tooltip is read, and a
        ' full stop is added to turn it into a sentence.
        frmMainMenu.lblHint.Text = ToolTip1.GetToolTip(eventSender) & "."
    End Sub

    Private Sub cmdMotionTools_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdMotionTools.MouseMove
        frmMainMenu.lblHint.Text = "Display Motion Tools window."
    End Sub

    Private Sub imgStageZUp_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageZUp.MouseMove
        frmMainMenu.lblHint.Text = "Jog Z (+) up."
    End Sub

    Private Sub imgStageZDown_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgStageZDown.MouseMove
        frmMainMenu.lblHint.Text = "Jog Z (-) down."
    End Sub

    ''' <summary>
    ''' The visibility follows the checkbox both ways, so unchecking hides the boxes again.
    ''' </summary>
    Private Sub chkAbsolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAbsolute.CheckedChanged
        ' The go-to boxes show only for absolute moves, which CommandZeroXY then reads.
        txtGoToX.Visible = chkAbsolute.Checked
        txtGoToY.Visible = chkAbsolute.Checked
    End Sub

    Private Sub cmbFReference_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFReference.SelectedIndexChanged
        ' This returns early while the form is initialising, so filling or preselecting the list
        ' does not reset the sensor flag or overwrite the test's reference.
        If IsInitializing Then Exit Sub
        ' The flag is cleared before the new reference is stored on the test.
        ForceSensor.SensorInitialised = False
        Test.AcquisitionFReference = cmbFReference.Text
    End Sub

    Private Sub cmbDReference_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDReference.SelectedIndexChanged
        If IsInitializing Then Exit Sub
        DepthSensor.SensorInitialised = False
        Test.AcquisitionDReference = cmbDReference.Text
    End Sub

End Class
