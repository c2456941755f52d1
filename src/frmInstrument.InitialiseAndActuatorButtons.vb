' Sets up the instrument control window and handles its actuator, stage-jump and window buttons.
' InitialiseFormContents fills the reference and step-size combo boxes from the axis parameters
' and the saved State. It picks the jump-button images and label positions by whether the T stage
' is driven by the "Y Axis", then sets the buttons with SetButtonPermissions(False).
' IsInitializing stays raised for the whole setup, so the combo change handlers do nothing while
' items and text are being filled. The actuator buttons wrap their command between
' SetButtonPermissions(True) and SetButtonPermissions(False).
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports NationalInstruments.DAQmx
Partial Public Class frmInstrument
	Inherits System.Windows.Forms.Form

    Public Sub InitialiseFormContents()
        ' Keeps the cmbStepSizeX/Z change handlers idle while their items and text are set below;
        ' cleared again as the last step of this method.
        IsInitializing = True
        ' Three rows with a single column, which holds the column titles of the time data.
        ReDim garrTimeData(2, 0)
        garrTimeData(0, 0) = "t (sec)"
        garrTimeData(1, 0) = "Depth"
        garrTimeData(2, 0) = "Depth (Fitted)"

        chkEnableRemote.Checked = False
        ' With Option Strict Off the product is converted to text implicitly; e.g. a
        ' StabilityForce of 0.5 shows as 5.
        txtSetForce.Text = 10 * Setup.StabilityForce

        'references
        cmbFReference.Items.Add("T")
        cmbFReference.Items.Add("Z")
        cmbFReference.Items.Add("C")
        ' The saved reference is shown as text; it does not have to be one of the three items
        ' added above.
        cmbFReference.Text = Test.AcquisitionFReference

        'references
        cmbDReference.Items.Add("T")
        cmbDReference.Items.Add("Z")
        cmbDReference.Items.Add("C")
        cmbDReference.Text = Test.AcquisitionDReference

        ' Auto surface find is only offered when the Z stage has a controller.
        If AxisParameters(StageToAxis("Z")).StageController = "(None)" Then
            cmdAutoSurfaceFind.Enabled = False
        Else
            cmdAutoSurfaceFind.Enabled = True
        End If

        KeyPreview = True

        Dim sngTemp As Single

        'z step sizes
        sngTemp = Maximum(AxisParameters(StageToAxis("Z")).StepSize, 1)
        ' sngTemp is the larger of the Z axis step size and 1, so options start at 1; e.g. base 1
        ' gives 1.00, 2.00, 5.00, 10.0, 100, 1000, 10000.
        If AxisParameters(StageToAxis("Z")).StageController <> "(None)" Then
            cmbStepSizeZ.Items.Add(VB6.Format(sngTemp * 1, "#####0.00"))
            cmbStepSizeZ.Items.Add(VB6.Format(sngTemp * 2, "#####0.00"))
            cmbStepSizeZ.Items.Add(VB6.Format(sngTemp * 5, "#####0.00"))
            cmbStepSizeZ.Items.Add(VB6.Format(sngTemp * 10, "#####0.0"))
            cmbStepSizeZ.Items.Add(VB6.Format(sngTemp * 100, "#####0"))
            cmbStepSizeZ.Items.Add(VB6.Format(sngTemp * 1000, "#####0"))
            cmbStepSizeZ.Items.Add(VB6.Format(sngTemp * 10000, "#####0"))

            ' A zero StepSizeZ counts as "never set", so it defaults to ten times the base and is
            ' saved; otherwise the absolute value is shown.
            If State.StepSizeZ = 0 Then
                cmbStepSizeZ.Text = sngTemp * 10
                State.StepSizeZ = sngTemp * 10
            Else
                cmbStepSizeZ.Text = Math.Abs(State.StepSizeZ)
            End If
            ' Values above 999 are shown in millimetres, e.g. 1500 gives "1.50 mm", while 500
            ' gives "500.00 um". This label is only set when Z has a controller.
            If State.StepSizeZ > 999 Then
                lblStepSizeZ.Text = "Step " & vbNewLine & VB6.Format(State.StepSizeZ / 1000, "#####0.00") & " mm"
            Else
                lblStepSizeZ.Text = "Step " & vbNewLine & VB6.Format(State.StepSizeZ, "##0.00") & " um"
            End If
        End If

        'x and y step sizes
        If AxisParameters(StageToAxis("X")).StageController <> "(None)" Then
            ' X base step is the larger of the X step size and 0.1; nine multiples are listed,
            ' plus the scope spacing as a tenth option.
            sngTemp = Maximum(AxisParameters(StageToAxis("X")).StepSize, 0.1)
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 1, "#####0.00"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 2, "#####0.0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 5, "#####0.0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 10, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 100, "#####0")) '1mm =1000um, 100um = 0.1 mm
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 1000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 10000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 100000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 200000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(Setup.StageScopeSpacingX, "######0.00"))
            ' With no saved X step, the default is the base rounded to 3 decimals times 100 (base
            ' 0.1 gives 10), and it is written to both the X and Y state.
            If State.StepSizeX = 0 Then
                cmbStepSizeX.Text = Math.Round(sngTemp, 3) * 100
                State.StepSizeX = Math.Round(sngTemp, 3) * 100
                State.StepSizeY = Math.Round(sngTemp, 3) * 100
            Else
                cmbStepSizeX.Text = Math.Abs(State.StepSizeX)
            End If
        ElseIf AxisParameters(StageToAxis("Y")).StageController <> "(None)" Then
            sngTemp = Maximum(AxisParameters(StageToAxis("Y")).StepSize, 0.1)
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 1, "#####0.00"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 2, "#####0.0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 5, "#####0.0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 10, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 100, "#####0")) '1mm =1000um, 100um = 0.1 mm
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 1000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 10000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 100000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(sngTemp * 200000, "#####0"))
            cmbStepSizeX.Items.Add(VB6.Format(Setup.StageScopeSpacingX, "######0.00"))
            If State.StepSizeY = 0 Then
                cmbStepSizeX.Text = Math.Round(sngTemp, 3) * 100
                State.StepSizeX = Math.Round(sngTemp, 3) * 100
                State.StepSizeY = Math.Round(sngTemp, 3) * 100
            Else
                cmbStepSizeX.Text = Math.Abs(State.StepSizeY)
            End If
        End If

        ' When T runs on the Y axis, back/forward become the active jump buttons (hand cursor,
        ' indenter and scope images) and left/right go blank; otherwise the reverse. The T labels
        ' are moved to sit by the active pair.
        If AxisParameters(StageToAxis("T")).StageController = "Y Axis" Then
            cmdJumpBack.Cursor = Cursors.Hand
            cmdJumpForward.Cursor = Cursors.Hand
            cmdJumpLeft.Cursor = Cursors.Default
            cmdJumpRight.Cursor = Cursors.Default
            ' Image.FromFile throws if the image file is missing from the Images folder under the
            ' application directory.
            cmdJumpBack.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonIndenter.jpg")
            cmdJumpForward.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonScope.jpg")
            cmdJumpRight.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonBlank.jpg")
            cmdJumpLeft.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonBlank.jpg")
            lblTRight.Left = 88
            lblTRight.Top = 182
            lblTLeft.Left = 88
            lblTLeft.Top = 32
        Else
            cmdJumpRight.Cursor = Cursors.Hand
            cmdJumpLeft.Cursor = Cursors.Hand
            cmdJumpForward.Cursor = Cursors.Default
            cmdJumpBack.Cursor = Cursors.Default
            cmdJumpBack.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonBlank.jpg")
            cmdJumpForward.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonBlank.jpg")
            cmdJumpRight.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonScope.jpg")
            cmdJumpLeft.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/ButtonIndenter.jpg")
            lblTRight.Left = 155
            lblTRight.Top = 108
            lblTLeft.Left = 25
            lblTLeft.Top = 108
        End If

        lblZBottom.Top = 238
        lblZBottom.Left = 350
        lblZTop.Top = 138
        lblZTop.Left = 350

        imgStageZDown.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/StageSSA.jpg")
        imgStageZUp.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/StageNSA.jpg")
        imgStageZLeft.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/StageWSB.jpg")
        imgStageZRight.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/Images/StageESB.jpg")


        ' The X label is set here because its change handler skipped during setup. With no X or Y
        ' controller the text is empty, Val gives 0 and the label reads "0.00 um".
        If Val(cmbStepSizeX.Text) > 999 Then
            lblStepSizeX.Text = "Step size" & vbNewLine & VB6.Format(Val(cmbStepSizeX.Text) / 1000, "#####0.0") & " mm"
        Else
            lblStepSizeX.Text = "Step size" & vbNewLine & VB6.Format(Val(cmbStepSizeX.Text), "##0.00") & " um"
        End If

        ' Spacing labels follow the same T-axis choice as the jump buttons, so they show Y
        ' spacings when T is on the Y axis.
        If AxisParameters(StageToAxis("T")).StageController <> "Y Axis" Then
            lblScopeSpacing.Text = VB6.Format(Setup.StageScopeSpacingX, "###,##0.0") & " um"
            lblAFMSpacing.Text = VB6.Format(Setup.StageAFMSpacingX, "###,##0.0") & " um"
        Else
            lblScopeSpacing.Text = VB6.Format(Setup.StageScopeSpacingY, "###,##0.0") & " um"
            lblAFMSpacing.Text = VB6.Format(Setup.StageAFMSpacingY, "###,##0.0") & " um"
        End If

        ' Motion tools are only shown to Admin users with instrument hardware fitted.
        If Setup.InstrumentHardwareFitted And State.SoftwareSecurityAccess = "Admin" Then
            cmdMotionTools.Visible = True
        Else
            cmdMotionTools.Visible = False
        End If

        txtGoToX.Visible = False
        txtGoToY.Visible = False
        chkAbsolute.Checked = False

        ' Same call each actuator handler makes after its command, so the form opens in that
        ' button state.
        SetButtonPermissions(False)

        IsInitializing = False
    End Sub
    Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClose.Click
        ' Hides rather than closes, so the form instance and its combo contents remain for the
        ' next showing.
        Me.Visible = False
    End Sub
    Private Sub frmInstrument_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel is read and written back unchanged, so this handler never stops the form from
        ' closing.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        ' Window position is stored as "Left:Top".
        Setup.WindowInstrument = Me.Left & ":" & Me.Top
        ' Both X and Y take the single combo value, which is only written back to State here. A
        ' negative entry is stored as positive.
        State.StepSizeX = Math.Abs(Val(cmbStepSizeX.Text))
        State.StepSizeY = Math.Abs(Val(cmbStepSizeX.Text))

        ' All four stages are stopped before the window goes away.
        StopStageMovement("X", True, False)
        StopStageMovement("Y", True, False)
        StopStageMovement("Z", True, False)
        StopStageMovement("T", True, False)

        gblProcessCancelled = False
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub imgControlHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgControlHelp.Click
        Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0061")
    End Sub
    Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
        ' Integer division by &H100000 turns the .NET MouseButtons value into the VB6 button
        ' constant, e.g. Left (&H100000) becomes 1.
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim errCode As Integer
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        'handles dragging of the box
        If Button = VB6.MouseButtonConstants.LeftButton Then
            ' Releasing capture and sending a non-client left-button-down on the caption makes
            ' Windows drag the whole form as if its title bar were grabbed.
            ReleaseCapture()
            errCode = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub
    Private Sub cmdAutoSurfaceFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAutoSurfaceFind.Click
        ' Same wrapper as the other actuator buttons: permissions are switched for the duration of
        ' the command and restored after it returns.
        SetButtonPermissions(True)
        CommandAutoSurfaceFind()
        SetButtonPermissions(False)

    End Sub
    Private Sub cmdSetForce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetForce.Click
        SetButtonPermissions(True)
        ' Val reads the leading number of the text, so non-numeric input sends a force of 0.
        CommandSetForce(Val(txtSetForce.Text))
        SetButtonPermissions(False)
    End Sub
    Private Sub cmdActuatorStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActuatorStop.Click
        SetButtonPermissions(True)
        CommandActuatorStop()
        SetButtonPermissions(False)
    End Sub
    Private Sub cmdZeroDepth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZeroDepth.Click
        SetButtonPermissions(True)
        CommandZeroDepth()
        SetButtonPermissions(False)
    End Sub
    Private Sub cmdZeroForce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZeroForce.Click
        SetButtonPermissions(True)

        CommandZeroForce()

        SetButtonPermissions(False)
    End Sub
    Private Sub cmdSurfaceApproach_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSurfaceApproach.Click
        SetButtonPermissions(True)

        ' Uses the same force box as Set Force.
        CommandSurfaceApproach(Val(txtSetForce.Text), False)

        SetButtonPermissions(False)
    End Sub
    Private Sub cmbStepSizeX_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStepSizeX.SelectedIndexChanged, cmbStepSizeX.TextChanged
        If Not IsInitializing Then
            ' Same mm/um thresholds and formats as in InitialiseFormContents.
            If Val(cmbStepSizeX.Text) > 999 Then
                lblStepSizeX.Text = "Step size" & vbNewLine & VB6.Format(Val(cmbStepSizeX.Text) / 1000, "#####0.0") & " mm"
            Else
                lblStepSizeX.Text = "Step size" & vbNewLine & VB6.Format(Val(cmbStepSizeX.Text), "##0.00") & " um"
            End If
        End If
    End Sub
    Private Sub cmbStepSizeZ_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStepSizeZ.SelectedIndexChanged, cmbStepSizeZ.TextChanged
        If Not IsInitializing Then
            ' Unlike the X box, the Z step is written to State on every change, not only when the
            ' form closes.
            State.StepSizeZ = Val(cmbStepSizeZ.Text)
            If State.StepSizeZ > 999 Then
                lblStepSizeZ.Text = "Step " & vbNewLine & VB6.Format(State.StepSizeZ / 1000, "#####0.00") & " mm"
            Else
                lblStepSizeZ.Text = "Step " & vbNewLine & VB6.Format(State.StepSizeZ, "##0.00") & " um"
            End If
        End If
    End Sub
    Private Sub cmdMotionTools_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMotionTools.Click
        ' Without hardware the Motion Tools window is not opened and a message is shown instead.
        If Setup.InstrumentHardwareFitted Then
            frmMotionTools.Show()
        Else
            DisplayMessage("This button displays the Motion Tools window." & vbNewLine & "Not available in simulation mode.", 0, "Attention")
        End If
    End Sub

    Private Sub imgStageHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgStageHelp.Click
        Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0052")
    End Sub
    ''' <summary>
    ''' Both the back and left buttons run CommandJumpLeft; which of them is active depends on the
    ''' T-axis layout chosen in InitialiseFormContents.
    ''' </summary>
    Private Sub cmdJumpLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdJumpBack.Click, cmdJumpLeft.Click
        CommandJumpLeft()
    End Sub
End Class
