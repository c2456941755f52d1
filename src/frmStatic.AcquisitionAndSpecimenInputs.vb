' Event handlers copy each edited acquisition, layout, scratch, wear, indenter, cantilever, plate
' and specimen input from the form's controls into the shared Test object, with Val turning text
' into numbers. Every write to Test sits behind a check of IsInitializing, so filling the controls
' from code does not write values back or start recalculations. Inputs that shape the test layout
' (direction, line/area/map option, interval, points per line, delta, maximum) call
' CalculateLayoutArray after storing their value. The scratch and wear handlers work out the
' hold-at-maximum time from traverse divided by velocity, and the scratch path also works out the
' load rate from it. When these handlers write to other text boxes, those boxes' own TextChanged
' handlers run and store the value again.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmStatic
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Stores the new direction and rebuilds the layout. The recorded-position combo is then kept
	''' in step even while initializing: unless it reads "Accumulated", "Left" selects X and every
	''' other direction, such as "Back", selects Y.
	''' </summary>
	Private Sub cmbPositionDirection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPositionDirection.SelectedIndexChanged
        If Not IsInitializing Then
            Test.PositionDirection = cmbPositionDirection.Text
            ' Interval, points-per-line and the three pattern options also pass True here, while
            ' delta and maximum pass False.
            Call CalculateLayoutArray(True)
        End If
        ' Only a combo that already shows "Accumulated" keeps that choice; any other value is
        ' replaced by X or Y.
        If cmbPositionRecordedPosition.Text <> "Accumulated" Then
            If cmbPositionDirection.Text = "Left" Then
                cmbPositionRecordedPosition.Text = "X"
            Else
                cmbPositionRecordedPosition.Text = "Y"
            End If
        End If
	End Sub

	''' <summary>
	''' Stores the checkbox's Checked boolean, not its three-state CheckState.
	''' </summary>
	Private Sub chkAcquisitionUnloadOnIncrements_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAcquisitionUnloadOnIncrements.CheckStateChanged
        If Not IsInitializing Then
            If Not (IsInitializing) Then Test.AcquisitionUnloadOnIncrements = chkAcquisitionUnloadOnIncrements.Checked
        End If
	End Sub

	''' <summary>
	''' Turning scratch on forces the line pattern, blocks the area pattern and sets the direction
	''' to "Back". Checking optLine runs optLine_CheckedChanged, which rebuilds the layout before
	''' Test.ScratchEnable is set a few lines later.
	''' </summary>
	Private Sub chkScratchEnable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkScratchEnable.CheckStateChanged
        If Not IsInitializing Then
            If chkScratchEnable.Checked = True Then
                optLine.Checked = True
                optArea.Enabled = False
                optMap.Enabled = True
                cmbPositionDirection.Text = "Back"
                Test.ScratchEnable = True
                ' The hold time is worked out only from a non-empty, numeric, nonzero velocity, so
                ' the division below always has a nonzero divisor.
                If txtScratchVelocity.Text <> "" Then
                    If IsNumeric(txtScratchVelocity.Text) Then
                        If Val(txtScratchVelocity.Text) <> 0 Then
                            Test.ScratchVelocity = Val(txtScratchVelocity.Text)
                            ' Computes Int(|traverse / velocity| - 2) and passes it to Maximum
                            ' with 1. For example, traverse 100 and velocity 10 give Int(10 - 2) =
                            ' 8. An empty traverse gives Val 0 and Int(-2) = -2 before Maximum.
                            ' Writing the text runs txtAcquisitionHoldAtMaximum_TextChanged, which
                            ' stores the value in Test.
                            txtAcquisitionHoldAtMaximum.Text = Maximum(Int(Math.Abs(Val(txtScratchTraverse.Text) / Val(txtScratchVelocity.Text)) - 2), 1)
                        End If
                    End If
                End If
            Else
                ' Turning scratch off enables the area and map options again but leaves optLine
                ' selected.
                optArea.Enabled = True
                optMap.Enabled = True
                Test.ScratchEnable = False
            End If
        End If
	End Sub

	''' <summary>
	''' Mirrors the scratch toggle: wear forces the line pattern, sets direction "Back" and derives
	''' the hold time from the wear traverse and velocity.
	''' </summary>
	Private Sub chkwearEnable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWearEnable.CheckStateChanged
        If Not IsInitializing Then
            If chkWearEnable.Checked = True Then
                optLine.Checked = True
                optArea.Enabled = False
                optMap.Enabled = True
                cmbPositionDirection.Text = "Back"
                Test.WearEnable = True
                If txtWearVelocity.Text <> "" Then
                    If IsNumeric(txtWearVelocity.Text) Then
                        If Val(txtWearVelocity.Text) <> 0 Then
                            Test.WearVelocity = Val(txtWearVelocity.Text)
                            ' Unlike scratch, no 2 is subtracted: traverse 55 and velocity 10 give
                            ' Int(5.5) = 5 before Maximum with 1.
                            txtAcquisitionHoldAtMaximum.Text = Maximum(Int(Math.Abs(Val(txtWearTraverse.Text) / Val(txtWearVelocity.Text))), 1)
                        End If
                    End If
                End If
            Else
                optArea.Enabled = True
                optMap.Enabled = True
                Test.WearEnable = False
            End If
        End If
	End Sub

	''' <summary>
	''' The reference combos store their raw text on every text change, including typed text that
	''' matches no list item.
	''' </summary>
	Private Sub cmbFReference_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFReference.TextChanged
        If Not IsInitializing Then Test.AcquisitionFReference = cmbFReference.Text
	End Sub

    Private Sub cmbDReference_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDReference.TextChanged
        If Not IsInitializing Then Test.AcquisitionDReference = cmbDReference.Text
    End Sub

	Private Sub chkForceRangeHigh_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkForceRangeHigh.CheckStateChanged
        If Not IsInitializing Then
            If chkForceRangeHigh.Checked = True Then
                ' The checkbox picks between the force sensor's two range multipliers:
                ' RangeMultiplierB when checked and RangeMultiplierA when cleared.
                Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB
            Else
                Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierA
            End If
        End If
	End Sub

	Private Sub chkDepthRangeHigh_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDepthRangeHigh.CheckStateChanged
        If Not IsInitializing Then
            If chkDepthRangeHigh.Checked = True Then
                ' Same choice for the depth sensor: RangeMultiplierB when checked and
                ' RangeMultiplierA when cleared.
                Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierB
            Else
                Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierA
            End If
        End If
	End Sub

	''' <summary>
	''' CheckedChanged fires on both the option being cleared and the one being set. Acting only on
	''' the sender whose Checked is True rebuilds the layout once per switch. The late-bound
	''' eventSender.Checked relies on Option Strict Off.
	''' </summary>
	Private Sub optLine_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLine.CheckedChanged
        If Not IsInitializing Then
            If eventSender.Checked Then
                If Not (IsInitializing) Then Call CalculateLayoutArray(True)
            End If
        End If
	End Sub

	''' <summary>
	''' Same rule as optLine: only the newly selected option rebuilds the layout.
	''' </summary>
	Private Sub optArea_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optArea.CheckedChanged
        If eventSender.Checked Then
            If Not (IsInitializing) Then Call CalculateLayoutArray(True)
        End If
	End Sub

	Private Sub optMap_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMap.CheckedChanged
        If eventSender.Checked Then
            If Not (IsInitializing) Then Call CalculateLayoutArray(True)
        End If
	End Sub

	''' <summary>
	''' The delta feeds the layout, so the layout is rebuilt with False after the value is stored.
	''' </summary>
	Private Sub txtAcquisitionDelta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionDelta.TextChanged
        If Not IsInitializing Then
            Test.AcquisitionDelta = Val(txtAcquisitionDelta.Text)
            Call CalculateLayoutArray(False)
        End If
	End Sub

	''' <summary>
	''' Also receives the hold times written by the scratch and wear handlers, so Test follows them
	''' without the user typing.
	''' </summary>
	Private Sub txtAcquisitionHoldAtMaximum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionHoldAtMaximum.TextChanged
        If Not IsInitializing Then Test.AcquisitionHoldAtMaximum = Val(txtAcquisitionHoldAtMaximum.Text)
	End Sub

	Private Sub txtAcquisitionHoldAtMinimum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionHoldAtMinimum.TextChanged
        If Not IsInitializing Then Test.AcquisitionHoldAtMinimum = Val(txtAcquisitionHoldAtMinimum.Text)
	End Sub

	''' <summary>
	''' Also runs when the scratch handlers write a derived load rate into this box.
	''' </summary>
	Private Sub txtAcquisitionLoadRateValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionLoadRateValue.TextChanged
        If Not IsInitializing Then Test.AcquisitionLoadRateValue = Val(txtAcquisitionLoadRateValue.Text)
	End Sub

	''' <summary>
	''' Blanks the projected-maximum label to a single space before the layout is rebuilt with the
	''' new maximum.
	''' </summary>
	Private Sub txtAcquisitionMaximum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionMaximum.TextChanged
        If Not IsInitializing Then
            Test.AcquisitionMaximum = Val(txtAcquisitionMaximum.Text)
            lblMaxProjected.Text = " "
            Call CalculateLayoutArray(False)
        End If
	End Sub

	''' <summary>
	''' Val reads only the leading numeric part: "12abc" stores 12, and empty or non-numeric text
	''' stores 0.
	''' </summary>
	Private Sub txtAcquisitionNumberOfDecrements_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionNumberOfDecrements.TextChanged
        If Not IsInitializing Then Test.AcquisitionNumberOfDecrements = Val(txtAcquisitionNumberOfDecrements.Text)
	End Sub

	Private Sub txtAcquisitionNumberOfIncrements_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionNumberOfIncrements.TextChanged
        If Not IsInitializing Then Test.AcquisitionNumberOfIncrements = Val(txtAcquisitionNumberOfIncrements.Text)
	End Sub

	Private Sub txtAcquisitionPercentUnload_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionPercentUnload.TextChanged
        If Not IsInitializing Then Test.AcquisitionPercentUnload = Val(txtAcquisitionPercentUnload.Text)
	End Sub

	Private Sub txtAcquisitionPointsAtMaximum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionPointsAtMaximum.TextChanged
        If Not IsInitializing Then Test.AcquisitionPointsAtMaximum = Val(txtAcquisitionPointsAtMaximum.Text)
	End Sub

	Private Sub txtAcquisitionPointsAtMinimum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionPointsAtMinimum.TextChanged
        If Not IsInitializing Then Test.AcquisitionPointsAtMinimum = Val(txtAcquisitionPointsAtMinimum.Text)
	End Sub

	Private Sub txtAcquisitionInitialContactForce_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAcquisitionInitialContactForce.TextChanged
        If Not IsInitializing Then Test.AcquisitionInitialContactForce = Val(txtAcquisitionInitialContactForce.Text)
	End Sub

	''' <summary>
	''' On text that does not parse as the masked box's type, setting Cancel keeps focus in the box,
	''' and the tooltip stays for 5 seconds.
	''' </summary>
	Private Sub txtAcquisitionPreloadTime_TypeValidationCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.TypeValidationEventArgs) Handles txtAcquisitionPreloadTime.TypeValidationCompleted
        If Not e.IsValidInput Then
            ToolTip1.Show("Invalid time. Please change the value.", txtAcquisitionPreloadTime, 5000)
            e.Cancel = True
        End If
	End Sub

	''' <summary>
	''' Shows the expected hours:mins:secs format for 2 seconds whenever the mask rejects a
	''' keystroke.
	''' </summary>
	Private Sub txtAcquisitionPreloadTime_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles txtAcquisitionPreloadTime.MaskInputRejected
        ToolTip1.Show("Enter hours:mins:secs", txtAcquisitionPreloadTime, 2000)
	End Sub

    ''' <summary>
    ''' Any key press hides a tooltip left by the validation or mask handlers.
    ''' </summary>
    Private Sub txtAcquisitionPreloadTime_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAcquisitionPreloadTime.KeyDown
        ToolTip1.Hide(txtAcquisitionPreloadTime)
    End Sub

	''' <summary>
	''' Same validation as the preload time: invalid input keeps focus here and shows a 5 second
	''' tooltip.
	''' </summary>
	Private Sub txtAcquisitionStartDelay_TypeValidationCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.TypeValidationEventArgs) Handles txtAcquisitionStartDelay.TypeValidationCompleted
        If Not e.IsValidInput Then
            ToolTip1.Show("Invalid time. Please change the value.", txtAcquisitionStartDelay, 5000)
            e.Cancel = True
        End If
	End Sub

    Private Sub txtAcquisitionStartDelay_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles txtAcquisitionStartDelay.MaskInputRejected
        ToolTip1.Show("Enter hours:mins:secs", txtAcquisitionStartDelay, 2000)
	End Sub

    Private Sub txtAcquisitionStartDelay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAcquisitionStartDelay.KeyDown
        ToolTip1.Hide(txtAcquisitionStartDelay)
    End Sub

	''' <summary>
	''' Cantilever, indenter, plate and specimen values are stored as typed; empty text stores 0,
	''' which other code reading Test receives as is.
	''' </summary>
	Private Sub txtCantileverLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCantileverLength.TextChanged
        If Not IsInitializing Then
            Test.CantileverLength = Val(txtCantileverLength.Text)
            If Test.CantileverLength <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtCantileverThickness_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCantileverThickness.TextChanged
        If Not IsInitializing Then
            Test.CantileverThickness = Val(txtCantileverThickness.Text)
            If Test.CantileverThickness <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtCantileverWidth_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCantileverWidth.TextChanged
        If Not IsInitializing Then
            Test.CantileverWidth = Val(txtCantileverWidth.Text)
            If Test.CantileverWidth = 0 Then
            End If
        End If
	End Sub

	Private Sub txtIndenter_Eta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndenter_Eta.TextChanged
        If Not IsInitializing Then
            Test.Indenter_Eta = Val(txtIndenter_Eta.Text)
            If Test.Indenter_Eta <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtIndenter_Beta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndenter_Beta.TextChanged
        If Not IsInitializing Then
            Test.Indenter_Beta = Val(txtIndenter_Beta.Text)
            If Test.Indenter_Beta <> 0 Then
            End If
        End If
	End Sub

	''' <summary>
	''' Shows m = 1 + 1/n to four decimals: n = 2 shows "m:1.5000", n = 4 shows "m:1.2500". A zero
	''' n, including empty text, shows "--" and so avoids dividing by zero.
	''' </summary>
	Private Sub txtIndenter_n_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndenter_n.TextChanged
        If Not IsInitializing Then
            Test.Indenter_n = Val(txtIndenter_n.Text)
            If Test.Indenter_n <> 0 Then
                lblm.Text = "m:" & VB6.Format(1 + 1 / Test.Indenter_n, "###.0000")
            Else
                lblm.Text = "--"
            End If
            ' Writes Test.Indenter_B back into its box with three decimals each time n changes,
            ' whatever this handler did to the label.
            txtIndenter_B.Text = VB6.Format(Test.Indenter_B, "##0.000")
        End If
	End Sub

	''' <summary>
	''' The angle box is read as comma-separated fields: field 1 goes to IndenterAngle and field 2
	''' to IndenterAngle2. Text with a single number supplies only the first.
	''' </summary>
	Private Sub txtIndenterAngle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndenterAngle.TextChanged
        If Not IsInitializing Then
            Test.IndenterAngle = Val(ReadRecord(txtIndenterAngle.Text, 1, ","))
            Test.IndenterAngle2 = Val(ReadRecord(txtIndenterAngle.Text, 2, ","))
            If Test.IndenterAngle <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtIndenterModulus_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndenterModulus.TextChanged
        If Not IsInitializing Then
            Test.IndenterModulus = Val(txtIndenterModulus.Text)
            If Test.IndenterModulus <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtIndenterPoissonsratio_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndenterPoissonsRatio.TextChanged
        If Not IsInitializing Then
            Test.IndenterPoissonsRatio = Val(txtIndenterPoissonsRatio.Text)
            If Test.IndenterPoissonsRatio <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtPlateDiameter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPlateDiameter.TextChanged
        If Not IsInitializing Then
            Test.PlateDiameter = Val(txtPlateDiameter.Text)
            If Test.PlateDiameter <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtPlateGap_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPlateGap.TextChanged
        If Not IsInitializing Then
            Test.PlateGap = Val(txtPlateGap.Text)
            If Test.PlateGap <> 0 Then
            End If
        End If
	End Sub

	''' <summary>
	''' Interval and points per line both shape the layout, so each change rebuilds it with True.
	''' </summary>
	Private Sub txtPositionInterval_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPositionInterval.TextChanged
        If Not IsInitializing Then
            Test.PositionInterval = Val(txtPositionInterval.Text)
            Call CalculateLayoutArray(True)
        End If
	End Sub

	Private Sub txtPositionPerLine_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPositionPerLine.TextChanged
        If Not IsInitializing Then
            Test.PositionPerLine = Val(txtPositionPerLine.Text)
            Call CalculateLayoutArray(True)
        End If
	End Sub

	''' <summary>
	''' These combos store the displayed text only when the selected index changes, not when text is
	''' typed.
	''' </summary>
	Private Sub cmbAcquisitionProgression_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAcquisitionProgression.SelectedIndexChanged
        If Not IsInitializing Then Test.AcquisitionProgression = cmbAcquisitionProgression.Text
	End Sub

	Private Sub cmbCantileverType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCantileverType.SelectedIndexChanged
        If Not IsInitializing Then Test.CantileverType = cmbCantileverType.Text
	End Sub

	''' <summary>
	''' The real and imaginary parts of the probe gauge factor are kept as two separate numbers.
	''' </summary>
	Private Sub txtProbeGaugeFactorImag_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbeGaugeFactorImag.TextChanged
        If Not IsInitializing Then Test.ProbeGaugeFactorImag = Val(txtProbeGaugeFactorImag.Text)
	End Sub

	Private Sub txtProbeGaugeFactorReal_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbeGaugeFactorReal.TextChanged
        If Not IsInitializing Then Test.ProbeGaugeFactorReal = Val(txtProbeGaugeFactorReal.Text)
	End Sub

	Private Sub txtindenterID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndenterID.TextChanged
        If Not IsInitializing Then Test.IndenterID = txtIndenterID.Text
	End Sub

	''' <summary>
	''' Stores the traverse whenever the text is non-empty. The hold and load rate are re-derived
	''' only when velocity and traverse are both nonzero and scratch is enabled.
	''' </summary>
	Private Sub txtScratchTraverse_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScratchTraverse.TextChanged
        If Not IsInitializing Then
            If txtScratchTraverse.Text <> "" Then
                ' The hold time below is worked out only while a nonzero velocity is entered, so
                ' it can never divide by zero.
                Test.ScratchTraverse = Val(txtScratchTraverse.Text)
                If Val(txtScratchVelocity.Text) <> 0 Then
                    If Test.ScratchTraverse <> 0 Then
                        If Test.ScratchEnable = True Then
                            txtAcquisitionHoldAtMaximum.Text = Maximum(Int(Math.Abs(Val(txtScratchTraverse.Text) / Val(txtScratchVelocity.Text)) - 2), 1)
                            ' Reads the hold back through Val, so Test holds exactly what the box
                            ' shows.
                            Test.AcquisitionHoldAtMaximum = Val(txtAcquisitionHoldAtMaximum.Text)
                            If Test.AcquisitionHoldAtMaximum <> 0 Then
                                ' The load rate is the maximum spread over the hold time: maximum
                                ' 50 and hold 8 give 6.25. Writing the box runs its TextChanged
                                ' handler, which stores the same value again.
                                Test.AcquisitionLoadRateValue = Test.AcquisitionMaximum / Test.AcquisitionHoldAtMaximum
                                txtAcquisitionLoadRateValue.Text = Test.AcquisitionLoadRateValue
                            End If
                        End If
                    End If
                End If
            End If
        End If
	End Sub

	''' <summary>
	''' A negative velocity passes these checks; Math.Abs in the hold formula makes its sign
	''' irrelevant. Non-numeric or zero text leaves Test.ScratchVelocity unchanged.
	''' </summary>
	Private Sub txtScratchVelocity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScratchVelocity.TextChanged
        If Not IsInitializing Then
            If txtScratchVelocity.Text <> "" Then
                If IsNumeric(txtScratchVelocity.Text) Then
                    If Val(txtScratchVelocity.Text) <> 0 Then
                        Test.ScratchVelocity = Val(txtScratchVelocity.Text)
                        If Test.ScratchEnable = True Then
                            ' Same formula as the scratch toggle. Velocity 10 and traverse 100
                            ' give Int(10 - 2) = 8 before Maximum with 1.
                            txtAcquisitionHoldAtMaximum.Text = Maximum(Int(Math.Abs(Val(txtScratchTraverse.Text) / Val(txtScratchVelocity.Text)) - 2), 1)
                            Test.AcquisitionHoldAtMaximum = Val(txtAcquisitionHoldAtMaximum.Text)
                            If Test.AcquisitionHoldAtMaximum <> 0 Then
                                Test.AcquisitionLoadRateValue = Test.AcquisitionMaximum / Test.AcquisitionHoldAtMaximum
                                txtAcquisitionLoadRateValue.Text = Test.AcquisitionLoadRateValue
                            End If
                        End If
                    End If
                End If
            End If
        End If
	End Sub

	Private Sub txtScratchWearOffset_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScratchWearOffset.TextChanged
        If Not IsInitializing Then Test.ScratchWearOffset = Val(txtScratchWearOffset.Text)
	End Sub

	Private Sub txtScratchWearPasses_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScratchWearPasses.TextChanged
        If Not IsInitializing Then Test.ScratchWearPasses = Val(txtScratchWearPasses.Text)
	End Sub

	''' <summary>
	''' The wear version stores the traverse and re-derives only the hold time: no 2 is subtracted
	''' and no load rate is computed.
	''' </summary>
	Private Sub txtwearTraverse_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWearTraverse.TextChanged
        If Not IsInitializing Then
            If txtWearTraverse.Text <> "" Then
                Test.WearTraverse = Val(txtWearTraverse.Text)
                If Val(txtWearVelocity.Text) <> 0 Then
                    If Test.WearTraverse <> 0 Then
                        If Test.WearEnable = True Then
                            txtAcquisitionHoldAtMaximum.Text = Maximum(Int(Math.Abs(Val(txtWearTraverse.Text) / Val(txtWearVelocity.Text))), 1)
                            Test.AcquisitionHoldAtMaximum = Val(txtAcquisitionHoldAtMaximum.Text)
                        End If
                    Else
                    End If
                End If
            End If
        End If
	End Sub

	''' <summary>
	''' Only positive numeric velocities are stored. Zero or negative numbers clear the box, and the
	''' clearing re-enters this handler and stops at the empty-text check. Non-numeric text is left
	''' in place and not stored.
	''' </summary>
	Private Sub txtWearVelocity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWearVelocity.TextChanged
        If Not IsInitializing Then
            If txtWearVelocity.Text <> "" Then
                If IsNumeric(txtWearVelocity.Text) Then
                    If Val(txtWearVelocity.Text) > 0 Then
                        Test.WearVelocity = Val(txtWearVelocity.Text)
                        If Test.WearEnable = True Then
                            ' Traverse 30 and velocity 4 give Int(7.5) = 7 before Maximum with 1.
                            txtAcquisitionHoldAtMaximum.Text = Maximum(Int(Math.Abs(Val(txtWearTraverse.Text) / Val(txtWearVelocity.Text))), 1)
                            Test.AcquisitionHoldAtMaximum = Val(txtAcquisitionHoldAtMaximum.Text)
                        End If
                    Else
                        txtWearVelocity.Text = ""
                    End If
                End If
            End If
        End If
	End Sub

	''' <summary>
	''' Values of 0 or less, including non-numeric text (Val gives 0), clear the box instead.
	''' Test.WearOffset keeps its previous value in that case.
	''' </summary>
	Private Sub txtWearOffset_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWearOffset.TextChanged
        If Not IsInitializing Then
            If Val(txtWearOffset.Text) > 0 Then
                Test.WearOffset = Val(txtWearOffset.Text)
            Else
                txtWearOffset.Text = ""
            End If
        End If
	End Sub

	''' <summary>
	''' Same rule as the wear offset: non-positive input clears the box and keeps the last stored
	''' pass count.
	''' </summary>
	Private Sub txtWearPasses_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWearPasses.TextChanged
        If Not IsInitializing Then
            If Val(txtWearPasses.Text) > 0 Then
                Test.WearPasses = Val(txtWearPasses.Text)
            Else
                txtWearPasses.Text = ""
            End If
        End If
	End Sub

	Private Sub txtSpecimenElasticModulus_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecimenElasticModulus.TextChanged
        If Not IsInitializing Then
            Test.SpecimenElasticModulus = Val(txtSpecimenElasticModulus.Text)
            If Test.SpecimenElasticModulus <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtSpecimenHardness_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecimenHardness.TextChanged
        If Not IsInitializing Then
            Test.SpecimenHardness = Val(txtSpecimenHardness.Text)
            If Test.SpecimenHardness <> 0 Then
            End If
        End If
	End Sub

	Private Sub txtSpecimenPoissonsRatio_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecimenPoissonsRatio.TextChanged
        If Not IsInitializing Then
            Test.SpecimenPoissonsRatio = Val(txtSpecimenPoissonsRatio.Text)
            If Test.SpecimenPoissonsRatio <> 0 Then
            End If
        End If
	End Sub

	''' <summary>
	''' Stored straight from Val, with no zero check.
	''' </summary>
	Private Sub txtSpecimenStrainIndex_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecimenStrainIndex.TextChanged
        If Not IsInitializing Then Test.SpecimenStrainIndex = Val(txtSpecimenStrainIndex.Text)
	End Sub

	Private Sub txtSpecimenYieldstress_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecimenYieldStress.TextChanged
        If Not IsInitializing Then Test.SpecimenYieldStress = Val(txtSpecimenYieldStress.Text)
	End Sub

	Private Sub txtSpecimenLossModulus_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecimenLossModulus.TextChanged
        If Not IsInitializing Then Test.SpecimenLossModulus = Val(txtSpecimenLossModulus.Text)
    End Sub

	Private Sub txtSpecimenDensity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecimenDensity.TextChanged
        If Not IsInitializing Then Test.SpecimenDensity = Val(txtSpecimenDensity.Text)
    End Sub

	''' <summary>
	''' Labels are updated even while initializing, so the units match a loaded control method. Any
	''' text other than "Force" is treated as depth control with um units.
	''' </summary>
	Private Sub cmbAcquisitionControlMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAcquisitionControlMethod.SelectedIndexChanged
        If cmbAcquisitionControlMethod.Text = "Force" Then
            ' A "Pressure" indenter shows GPa and "dp" and leaves the preload units label as it
            ' was. Other indenters show mN for the maximum and the preload.
            If Test.IndenterType = "Pressure" Then
                lblAcquisitionMaximumUnits.Text = "GPa"
                lblAcquisitionDelta.Text = "dp"
            Else
                lblAcquisitionMaximumUnits.Text = "mN"
                lblAcquisitionDelta.Text = "dP"
                lblAcquisitionPreloadUnits.Text = "mN"
            End If
            ' The units label on frmInstrument is changed too, so both forms show the same units
            ' for the chosen method.
            frmInstrument.lblUnits.Text = "mN"
            If Not IsInitializing Then
                ' Resetting the maximum to the sensor's ValueMaximum runs
                ' txtAcquisitionMaximum_TextChanged, which stores it and rebuilds the layout.
                txtAcquisitionMaximum.Text = ForceSensor.ValueMaximum
            End If
        Else
            lblAcquisitionMaximumUnits.Text = "um"
            lblAcquisitionDelta.Text = "dh"
            frmInstrument.lblUnits.Text = "um"
            If Not IsInitializing Then
                txtAcquisitionMaximum.Text = DepthSensor.ValueMaximum
            End If
        End If
        ' The method is stored only after the maximum text is reset, so the handlers that change
        ' triggers run while Test still holds the previous method.
        If Not IsInitializing Then Test.AcquisitionControlMethod = cmbAcquisitionControlMethod.Text
	End Sub
End Class
