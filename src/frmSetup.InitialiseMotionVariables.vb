' Copies one axis's settings from the setup form's controls into the AxisParameters entry with the
' same index, replacing every field listed. Each of the four cases reads its own set of controls,
' named with the suffixes _0 to _3. The index therefore selects both the source controls and the
' target entry. Numeric boxes are converted with Val, so malformed entries become numbers rather
' than raising errors.
Imports NationalInstruments.DAQmx
Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An Index outside 0 to 3 matches no case and leaves AxisParameters unchanged, because there
    ''' is no Case Else.
    ''' </summary>
    Private Sub InitialiseMotionVariables(ByVal Index As Integer)
        Select Case Index
            Case 0
                With AxisParameters(Index)
                    ' The stage controller is stored as the combo box's raw text, as is the stage
                    ' name further down; only the tuning and motion fields are parsed.
                    .StageController = cmbStage_0.Text
                    ' Val reads only the leading numeric part and uses a period as the decimal
                    ' separator, returning 0 when the text has no number: "12.5 mm" gives 12.5,
                    ' "1,5" gives 1, and an empty box gives 0. Nothing checks the result, so a
                    ' blank gain quietly becomes zero.
                    .kp = Val(txtKp_0.Text)
                    .ki = Val(txtKi_0.Text)
                    .kd = Val(txtKd_0.Text)
                    .td = Val(txtTd_0.Text)
                    .ILimit = Val(txtILimit_0.Text)
                    .rpsps = Val(txtRPSPS_0.Text)
                    .RPM = Val(txtRPM_0.Text)
                    ' The second gain set and its limit and speed values are parsed the same way
                    ' as the first set.
                    .KP2 = Val(txtKp2_0.Text)
                    .KI2 = Val(txtKi2_0.Text)
                    .KD2 = Val(txtKd2_0.Text)
                    .ILimit2 = Val(txtILimit2_0.Text)
                    .rpsps2 = Val(txtRPSPS2_0.Text)
                    .RPM2 = Val(txtRPM2_0.Text)
                    .StepWait = Val(txtStepWait_0.Text)
                    .Backlash = Val(txtBacklash_0.Text)
                    .Stage = lblaxis_0.Text
                    .StepSize = Val(txtStepSize_0.Text)
                End With
            ' Uses the same field mapping as case 0 but reads the _1 controls; a field added to
            ' one case must be added to all four to keep the axes alike.
            Case 1
                With AxisParameters(Index)
                    .StageController = cmbStage_1.Text
                    .kp = Val(txtKp_1.Text)
                    .ki = Val(txtKi_1.Text)
                    .kd = Val(txtKd_1.Text)
                    .td = Val(txtTd_1.Text)
                    .ILimit = Val(txtILimit_1.Text)
                    .rpsps = Val(txtRPSPS_1.Text)
                    .RPM = Val(txtRPM_1.Text)
                    .KP2 = Val(txtKp2_1.Text)
                    .KI2 = Val(txtKi2_1.Text)
                    .KD2 = Val(txtKd2_1.Text)
                    .ILimit2 = Val(txtILimit2_1.Text)
                    .rpsps2 = Val(txtRPSPS2_1.Text)
                    .RPM2 = Val(txtRPM2_1.Text)
                    .StepWait = Val(txtStepWait_1.Text)
                    .Backlash = Val(txtBacklash_1.Text)
                    ' The stage name comes from a label, so the user cannot edit it on this form.
                    .Stage = lblaxis_1.Text
                    .StepSize = Val(txtStepSize_1.Text)
                End With
            ' Case 2 reads the _2 controls.
            Case 2
                With AxisParameters(Index)
                    .StageController = cmbStage_2.Text
                    .kp = Val(txtKp_2.Text)
                    .ki = Val(txtKi_2.Text)
                    .kd = Val(txtKd_2.Text)
                    .td = Val(txtTd_2.Text)
                    .ILimit = Val(txtILimit_2.Text)
                    .rpsps = Val(txtRPSPS_2.Text)
                    .RPM = Val(txtRPM_2.Text)
                    .KP2 = Val(txtKp2_2.Text)
                    .KI2 = Val(txtKi2_2.Text)
                    .KD2 = Val(txtKd2_2.Text)
                    .ILimit2 = Val(txtILimit2_2.Text)
                    .rpsps2 = Val(txtRPSPS2_2.Text)
                    .RPM2 = Val(txtRPM2_2.Text)
                    .StepWait = Val(txtStepWait_2.Text)
                    .Backlash = Val(txtBacklash_2.Text)
                    .Stage = lblaxis_2.Text
                    .StepSize = Val(txtStepSize_2.Text)
                End With
            ' Case 3 reads the _3 controls; it is the highest index this method handles.
            Case 3
                With AxisParameters(Index)
                    .StageController = cmbStage_3.Text
                    .kp = Val(txtKp_3.Text)
                    .ki = Val(txtKi_3.Text)
                    .kd = Val(txtKd_3.Text)
                    .td = Val(txtTd_3.Text)
                    .ILimit = Val(txtILimit_3.Text)
                    .rpsps = Val(txtRPSPS_3.Text)
                    .RPM = Val(txtRPM_3.Text)
                    .KP2 = Val(txtKp2_3.Text)
                    .KI2 = Val(txtKi2_3.Text)
                    .KD2 = Val(txtKd2_3.Text)
                    .ILimit2 = Val(txtILimit2_3.Text)
                    .rpsps2 = Val(txtRPSPS2_3.Text)
                    .RPM2 = Val(txtRPM2_3.Text)
                    .StepWait = Val(txtStepWait_3.Text)
                    .Backlash = Val(txtBacklash_3.Text)
                    .Stage = lblaxis_3.Text
                    .StepSize = Val(txtStepSize_3.Text)
                End With
        End Select
    End Sub
End Class
