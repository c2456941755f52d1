' Drives the probe and actuator panel of the dynamic test form. It switches the visible inputs
' between plate and indenter probes and copies edited text box values into the shared Test
' settings object. Each actuator button runs its command between SetButtonPermissions(True) and
' SetButtonPermissions(False). Most handlers first check IsInitializing, so filling controls from
' code neither writes back into Test nor sends commands. Force and depth reference changes mark
' the matching sensor as uninitialised and copy both references onto the Controller form when it
' is open.
Option Strict On
Option Explicit On

Imports NationalInstruments.DAQmx
Partial Friend Class frmDynamic
    Inherits System.Windows.Forms.Form

#Region "General routines"

    ''' <summary>
    ''' Only an IndenterType of exactly "Plate" takes the plate branch, which shows gap, diameter,
    ''' density and temperature inputs and labels the moduli G' and G''. Any other value, including
    ''' empty, shows the area-function and gauge-factor controls and labels E' and E''.
    ''' </summary>
    Public Sub CheckIndenterType()
        If Test.IndenterType = "Plate" Then
            chkAreaCorrection.Visible = False
            txtAreaFunctionFile.Visible = False
            cmdBrowseAreaFunctionFile.Visible = False
            lblProbeCal.Visible = False
            ' Gap and diameter boxes are refilled from Test so that switching to a plate shows the
            ' stored values rather than stale text.
            lblPlateGap.Visible = True : txtPlateGap.Visible = True : txtPlateGap.Text = CStr(Test.PlateGap)
            lblPlateDia.Visible = True : txtPlateDiameter.Visible = True : txtPlateDiameter.Text = CStr(Test.PlateDiameter)
            txtSpecimenDensity.Visible = True : txtDetailTemperature.Visible = True
            lblSpecimenDensity.Visible = True : lblTemperature.Visible = True
            lblProbeGaugeFactorReal.Visible = False : lblProbeGaugeFactorImag.Visible = False : txtProbeGaugeFactorReal.Visible = False : txtProbeGaugeFactorImag.Visible = False
            optEStorage.Text = "G'"
            optELoss.Text = "G''"
        Else
            lblPlateGap.Visible = False : txtPlateGap.Visible = False
            lblPlateDia.Visible = False : txtPlateDiameter.Visible = False
            chkAreaCorrection.Visible = True
            txtAreaFunctionFile.Visible = True
            cmdBrowseAreaFunctionFile.Visible = True
            txtSpecimenDensity.Visible = False : txtDetailTemperature.Visible = False
            lblSpecimenDensity.Visible = False : lblTemperature.Visible = False
            lblProbeCal.Visible = True
            chkAreaCorrection.Checked = Test.Analysis_AonAiEnable
            lblProbeGaugeFactorReal.Visible = True : lblProbeGaugeFactorImag.Visible = True : txtProbeGaugeFactorReal.Visible = True : txtProbeGaugeFactorImag.Visible = True
            ' The area function file is opened only when a path is stored, and CheckAFNVersion
            ' runs only if OpenAreaFunctionFile returns True.
            If Test.AreaFunctionFile <> "" Then
                If OpenAreaFunctionFile(Test.AreaFunctionFile) Then
                    CheckAFNVersion()
                End If
            End If
            optEStorage.Text = "E'"
            optELoss.Text = "E''"
        End If
    End Sub
    Private Sub cmbProbeType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProbeType.SelectedIndexChanged
        If Not IsInitializing Then
            ' The combo's displayed text becomes the indenter type, so the plate layout appears
            ' only when the item text is exactly "Plate".
            Test.IndenterType = Me.cmbProbeType.Text
            CheckIndenterType()
        End If
    End Sub

    Private Sub txtProbeGaugeFactorReal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProbeGaugeFactorReal.TextChanged
        ' Val reads the leading numeric part and gives 0 for non-numeric text, so "2.5x" stores
        ' 2.5 and "abc" stores 0.
        If Not IsInitializing Then Test.ProbeGaugeFactorReal = CSng(Val(txtProbeGaugeFactorReal.Text))
    End Sub
    Private Sub txtProbeGaugeFactorImag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProbeGaugeFactorImag.TextChanged
        If Not IsInitializing Then Test.ProbeGaugeFactorImag = CSng(Val(txtProbeGaugeFactorImag.Text))
    End Sub

#End Region

    Private Sub cmdActuatorStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActuatorStop.Click
        ' SetButtonPermissions(False) is applied only after the command call has returned.
        SetButtonPermissions(True)
        CommandActuatorStop()
        SetButtonPermissions(False)
    End Sub

    Private Sub cmdAutoSurfaceFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoSurfaceFind.Click
        SetButtonPermissions(True)
        CommandAutoSurfaceFind()
        SetButtonPermissions(False)
    End Sub

    Private Sub cmdSurfaceApproach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSurfaceApproach.Click
        SetButtonPermissions(True)
        ' An empty or non-numeric setpoint box is parsed by Val as 0, and that value is what gets
        ' sent.
        CommandSurfaceApproach(CSng(Val(txtSetPoint.Text)), True)
        SetButtonPermissions(False)
    End Sub

    Private Sub cmdZeroForce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZeroForce.Click
        SetButtonPermissions(True)
        CommandZeroForce()
        SetButtonPermissions(False)
    End Sub


    Private Sub cmdZeroDepth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZeroDepth.Click
        SetButtonPermissions(True)
        CommandZeroDepth()
        SetButtonPermissions(False)
    End Sub

    Private Sub cmbFReference_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFReference.SelectedIndexChanged
        If Not IsInitializing Then
            ' The force sensor is flagged uninitialised because its reference setting has just
            ' changed.
            ForceSensor.SensorInitialised = False
            Test.AcquisitionFReference = Me.cmbFReference.Text
            ' frmInstrument is written only when FormOpen reports the Controller form open, and
            ' both references are copied so the two forms stay in step.
            If FormOpen("Controller") Then
                frmInstrument.cmbFReference.Text = Test.AcquisitionFReference
                frmInstrument.cmbDReference.Text = Test.AcquisitionDReference
            End If
            SetButtonPermissions(False)
        End If
    End Sub

    Private Sub cmbDReference_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDReference.SelectedIndexChanged
        If Not IsInitializing Then
            ' Same pattern as the force reference, but it resets the depth sensor instead.
            DepthSensor.SensorInitialised = False
            Test.AcquisitionDReference = Me.cmbDReference.Text
            If FormOpen("Controller") Then
                frmInstrument.cmbFReference.Text = Test.AcquisitionFReference
                frmInstrument.cmbDReference.Text = Test.AcquisitionDReference
            End If
            SetButtonPermissions(False)
        End If
    End Sub


    Private Sub cmdSetForce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetForce.Click
        SetButtonPermissions(True)

        'move the actuator to the target location
        CommandSetForce(CSng(Val(txtSetPoint.Text)))
        ' The Controller form receives the raw setpoint text, not the value parsed by Val.
        If FormOpen("Controller") Then frmInstrument.txtSetForce.Text = Me.txtSetPoint.Text
        SetButtonPermissions(False)
    End Sub


    Private Sub txtSpecimenDensity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecimenDensity.TextChanged
        If Not IsInitializing Then Test.SpecimenDensity = CSng(Val(txtSpecimenDensity.Text))
    End Sub

    Private Sub txtOscillateBatchTests_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOscillateBatchTests.TextChanged
        If Not IsInitializing Then
            ' CInt rounds the parsed value, so "3.7" stores 4. "0.3" passes the > 0 test and turns
            ' auto-save on, yet stores 0. Zero or negative entries store 0.
            Test.OscillateBatchTests = CInt(Val(txtOscillateBatchTests.Text))
            If Val(txtOscillateBatchTests.Text) > 0 Then
                chkAutoSave.Checked = True
            Else : Test.OscillateBatchTests = 0
            End If
        End If
    End Sub

    Private Sub txtOscillateScanAverages_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOscillateScanAverages.TextChanged
        If IsInitializing Then Exit Sub
        ' Anything of 1 or less, including empty text, is stored as 1; "4" stores 4.
        If Val(txtOscillateScanAverages.Text) > 1 Then
            Test.OscillateScanAverages = CShort(Val(txtOscillateScanAverages.Text))
        Else : Test.OscillateScanAverages = 1
        End If
    End Sub
    Private Sub txtOscillateScanDt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOscillateScanDt.TextChanged
        If Not IsInitializing Then Test.OscillateScanDt = CSng(Val(txtOscillateScanDt.Text))
    End Sub

    Private Sub txtScanComment_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtScanComment.KeyPress
        If Not IsInitializing Then
            ' Marking the Enter key as handled keeps a carriage return out of the comment text.
            If CStr(e.KeyChar) = vbCr Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtScanComment_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScanComment.Validated
        ' Validated fires only when Validating did not cancel, so the error icon is cleared once
        ' the text is acceptable.
        Me.ErrorProvider1.SetError(txtScanComment, "")
    End Sub
    '-validates comment box to preclude stupid character - ; - for rewrite into a spreadsheet
    Private Sub txtScanComment_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtScanComment.Validating
        ' Cancelling keeps focus in the box with all its text selected, and the error icon stays
        ' until every semicolon is removed.
        If InStr(txtScanComment.Text, ";") > 0 Then
            e.Cancel = True
            txtScanComment.Select(0, Me.txtScanComment.Text.Length)
            Me.ErrorProvider1.SetError(txtScanComment, "Invalid character ; in comment")
        End If
    End Sub

    ''' <summary>
    ''' Groups two time values, a scan count, an averages count and a title into one object. The
    ''' fields are public and the class contains no logic.
    ''' </summary>
    Private Class ThreadParameterObject
        Public TimeBase As Single
        Public TimePeriod As Single
        Public ScanCount As Single
        Public ScanAverages As Single
        Public TimerTitle As String
    End Class

End Class
