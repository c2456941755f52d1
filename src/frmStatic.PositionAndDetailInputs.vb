' Copies edits made on the form's acquisition, position and detail controls into the shared Test
' object. Each handler writes to Test only while IsInitializing is False, so controls can be
' filled without changing Test. The load-rate method combo also sets the units label, and it
' enables or blanks the rate box to match the chosen method. Numeric boxes are converted with Val,
' and the detail text boxes only warn about commas and carriage returns.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label and the rate box are updated even during initialization, and only the write to
    ''' Test waits on the flag. Methods with no numeric rate (Closed Loop, (None), Coarse) disable
    ''' and empty the box. The others enable it and keep its existing text. A combo text matching no
    ''' case, such as an empty string, leaves the label and box as they were.
    ''' </summary>
    Private Sub cmbAcquisitionLoadRateMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAcquisitionLoadRateMethod.SelectedIndexChanged
        Dim LoadRateMethod As String

        LoadRateMethod = cmbAcquisitionLoadRateMethod.Text
        ' Cases compare the exact combo text, so an entry whose spelling or case differs from
        ' these strings falls through with no change.
        Select Case LoadRateMethod
            Case "Closed Loop"
                lblAcquisitionLoadRateUnits.Text = "C/L"
                txtAcquisitionLoadRateValue.Enabled = False
                txtAcquisitionLoadRateValue.Text = ""
            Case "Rapid"
                lblAcquisitionLoadRateUnits.Text = "N/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "Force"
                lblAcquisitionLoadRateUnits.Text = "mN/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "Depth"
                lblAcquisitionLoadRateUnits.Text = "um/s"
                txtAcquisitionLoadRateValue.Enabled = True
            ' Strainh and StrainP share the same units and behaviour here, and only the stored
            ' method text tells them apart.
            Case "Strainh"
                lblAcquisitionLoadRateUnits.Text = "%/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "StrainP"
                lblAcquisitionLoadRateUnits.Text = "%/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "(None)"
                lblAcquisitionLoadRateUnits.Text = "---"
                txtAcquisitionLoadRateValue.Enabled = False
                txtAcquisitionLoadRateValue.Text = ""
            Case "Coarse"
                lblAcquisitionLoadRateUnits.Text = "--"
                txtAcquisitionLoadRateValue.Enabled = False
                txtAcquisitionLoadRateValue.Text = ""
        End Select

        ' The method is stored as its display text, not its list index, so any code that reads it
        ' must use these same strings.
        If IsInitializing = False Then
            Test.AcquisitionLoadRateMethod = cmbAcquisitionLoadRateMethod.Text
        End If
    End Sub

    ''' <summary>
    ''' Only the DateTimePicker value is copied, with no range check.
    ''' </summary>
    Private Sub dtpDetailDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDetailDate.ValueChanged
        If IsInitializing = False Then
            Test.DetailDate = dtpDetailDate.Value
        End If
    End Sub

    ''' <summary>
    ''' The check box handlers below each store the Checked state as a Boolean, one Test property
    ''' per check box.
    ''' </summary>
    Private Sub chkAcquisitionPreContact_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcquisitionPreContact.CheckedChanged

        If IsInitializing = False Then
            Test.AcquisitionPreContact = chkAcquisitionPreContact.Checked
        End If
    End Sub

    Private Sub chkAcqusitionAEEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcquisitionAEEnable.CheckedChanged


        If IsInitializing = False Then
            Test.AcquisitionAEEnable = chkAcquisitionAEEnable.Checked


        End If

    End Sub

    Private Sub chkAcqusitionAIEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcquisitionAIEnable.CheckedChanged
        If IsInitializing = False Then
            Test.AcquisitionAIEnable = chkAcquisitionAIEnable.Checked

        End If
    End Sub

    Private Sub chkAcqusitionTempEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcquisitionTempEnable.CheckedChanged
        If IsInitializing = False Then
            Test.AcquisitionTempEnable = chkAcquisitionTempEnable.Checked
        End If
    End Sub

    ''' <summary>
    ''' The scratch direction is stored as the combo's text.
    ''' </summary>
    Private Sub cmbScratchDirection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScratchDirection.SelectedIndexChanged
        If IsInitializing = False Then
            Test.ScratchDirection = cmbScratchDirection.Text
        End If
    End Sub

    Private Sub chkAcquisitionDisableDepthSensorReset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcquisitionDisableDepthSensorReset.CheckedChanged
        If IsInitializing = False Then
            Test.AcquisitionDisableDepthSensorReset = chkAcquisitionDisableDepthSensorReset.Checked
        End If
    End Sub

    Private Sub chkScratchPreScan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScratchPreScan.CheckedChanged
        If IsInitializing = False Then
            Test.ScratchPreScan = chkScratchPreScan.Checked
        End If
    End Sub

    ''' <summary>
    ''' Val reads the leading number and stops at the first character it cannot parse. For example,
    ''' "12.5mm" gives 12.5, while "abc" or an empty box gives 0. It accepts only a period as the
    ''' decimal point, whatever the culture, so "1,5" gives 1. No error is raised, and Test is
    ''' updated on every keystroke.
    ''' </summary>
    Private Sub txtPositionOffsetX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPositionOffsetX.TextChanged
        If IsInitializing = False Then
            Test.PositionOffsetX = Val(txtPositionOffsetX.Text)
        End If
    End Sub

    ''' <summary>
    ''' Val converts this box the same way as the X offset, so a half-typed value such as "-" stores
    ''' 0 until more digits arrive.
    ''' </summary>
    Private Sub txtPositionOffsetY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPositionOffsetY.TextChanged
        If IsInitializing = False Then
            Test.PositionOffsetY = Val(txtPositionOffsetY.Text)
        End If
    End Sub

    ''' <summary>
    ''' The delay is converted with Val, and no range check is made, so a negative entry is stored
    ''' as typed.
    ''' </summary>
    Private Sub txtPositionDelay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPositionDelay.TextChanged
        If IsInitializing = False Then
            Test.PositionDelay = Val(txtPositionDelay.Text)
        End If
    End Sub

    Private Sub chkPositionAutoScope_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPositionAutoScope.CheckedChanged
    End Sub

    ''' <summary>
    ''' The auto-find offset uses the same Val conversion, so bad text becomes 0 instead of being
    ''' rejected.
    ''' </summary>
    Private Sub txtPositionOffsetAutoFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPositionOffsetAutoFind.TextChanged
        If IsInitializing = False Then
            Test.PositionOffsetAutoFind = Val(txtPositionOffsetAutoFind.Text)
        End If
    End Sub

    Private Sub chkPositionAutoFind_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPositionAutoFind.CheckedChanged
        If IsInitializing = False Then
            Test.PositionAutoFind = chkPositionAutoFind.Checked
        End If
    End Sub

    ''' <summary>
    ''' The recorded position is kept as the combo's text, like the load-rate method.
    ''' </summary>
    Private Sub cmbPositionRecordedPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPositionRecordedPosition.SelectedIndexChanged
        If IsInitializing = False Then
            Test.PositionRecordedPosition = cmbPositionRecordedPosition.Text
        End If
    End Sub

    ''' <summary>
    ''' The recorded delta is converted with Val, so trailing text after the number is ignored.
    ''' </summary>
    Private Sub txtPositionRecordedDelta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPositionRecordedDelta.TextChanged
        If IsInitializing = False Then
            Test.PositionRecordedDelta = Val(txtPositionRecordedDelta.Text)
        End If
    End Sub

    Private Sub chkPositionReturn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPositionReturn.CheckedChanged

        If IsInitializing = False Then
            Test.PositionReturn = chkPositionReturn.Checked

        End If
    End Sub
    ''' <summary>
    ''' The curve is calculated only when both the elastic modulus and Poisson's ratio in Test are
    ''' nonzero. Otherwise the click does nothing and gives no message. VB's And evaluates both
    ''' comparisons, but they have no side effects.
    ''' </summary>
    Private Sub cmdCalcIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalcIndent.Click
        If Test.SpecimenElasticModulus <> 0 And Test.SpecimenPoissonsRatio <> 0 Then CalculateLoadDisplacementCurve(True)
    End Sub

    Private Sub txtDetailComments_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDetailComments.TextChanged
        ' InStr returns a 1-based position, or 0 when the character is absent, so > 0 means a
        ' comma or carriage return is present. Chr(13) is what Enter inserts in a multiline box.
        ' The check runs on every change, so the message repeats while the character stays. The
        ' text is neither altered nor stored in Test here.
        If InStr(txtDetailComments.Text, ",") > 0 Or InStr(txtDetailComments.Text, Chr(13)) > 0 Then
            DisplayMessage("Invalid character in comment.", 0, "Error")
        End If
    End Sub

    Private Sub txtDetailTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDetailTitle.TextChanged
        ' This is the same comma and carriage-return test as the comments box, with a shorter
        ' message.
        If InStr(txtDetailTitle.Text, ",") > 0 Or InStr(txtDetailTitle.Text, Chr(13)) > 0 Then
            DisplayMessage("Invalid character.", 0, "Error")
        End If
    End Sub

    Private Sub txtDetailOperator_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDetailOperator.TextChanged
        ' The operator name gets the same check, and a warning does not block or undo the edit.
        If InStr(txtDetailOperator.Text, ",") > 0 Or InStr(txtDetailOperator.Text, Chr(13)) > 0 Then
            DisplayMessage("Invalid character.", 0, "Error")
        End If
    End Sub

    Private Sub txtDetailProject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDetailProject.TextChanged
        ' The project name gets the same check, which runs on every keystroke.
        If InStr(txtDetailProject.Text, ",") > 0 Or InStr(txtDetailProject.Text, Chr(13)) > 0 Then
            DisplayMessage("Invalid character.", 0, "Error")
        End If
    End Sub

    Private Sub txtDetailMaterial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDetailMaterial.TextChanged
        ' The material text gets the same check, which only warns.
        If InStr(txtDetailMaterial.Text, ",") > 0 Or InStr(txtDetailMaterial.Text, Chr(13)) > 0 Then
            DisplayMessage("Invalid character.", 0, "Error")
        End If
    End Sub

    Private Sub txtDetailSpecimenReference_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDetailSpecimenReference.TextChanged
        ' The specimen reference gets the same check as the other detail fields.
        If InStr(txtDetailSpecimenReference.Text, ",") > 0 Or InStr(txtDetailSpecimenReference.Text, Chr(13)) > 0 Then
            DisplayMessage("Invalid character.", 0, "Error")
        End If
    End Sub

    Private Sub txtDetailTemperature_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDetailTemperature.TextChanged
        ' The temperature is checked here only as text, for a comma or carriage return, and it is
        ' not converted with Val like the position fields.
        If InStr(txtDetailTemperature.Text, ",") > 0 Or InStr(txtDetailTemperature.Text, Chr(13)) > 0 Then
            DisplayMessage("Invalid character.", 0, "Error")
        End If
    End Sub

End Class
