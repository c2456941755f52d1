Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets which setup fields can be edited for one axis, based on the stage type chosen. Only the
    ''' Enabled state is changed. Field values are never read or cleared, so a disabled field keeps
    ''' whatever value it held.
    ''' </summary>
    Private Sub SetMotionPermissions(ByVal Index As Integer)

        ' Index picks one of four fixed control sets, the _0 to _3 suffixes. There is no outer
        ' Case Else, so an Index outside 0 to 3 changes nothing. Adding a stage type means adding
        ' a matching case to every Index block.
        Select Case Index
            ' Index 0 is the only block that puts FLEX-N and FLEX-J in the same case as NI.
            ' Indexes 1 to 3 give them a case of their own, but the resulting Enabled states are
            ' the same on every axis.
            Case 0
                ' Each Case compares the whole text against fixed strings. Empty text or any
                ' string not listed here lands in Case Else.
                Select Case cmbStage_0.Text
                    ' Stepper-type group. Only step wait and backlash stay editable. Both gain
                    ' sets, Td, ILimit and both speed fields are turned off.
                    Case "STP", "STE", "Z Axis", "T Axis"
                        ' Every named case below sets all sixteen fields, so the result depends
                        ' only on the current stage text and never on the previous selection.
                        ' Switching from STN to STP, for example, turns the second gain set back
                        ' off rather than leaving it as it was.
                        txtKp_0.Enabled = False
                        txtKi_0.Enabled = False
                        txtKd_0.Enabled = False
                        txtTd_0.Enabled = False
                        txtILimit_0.Enabled = False
                        txtRPSPS_0.Enabled = False
                        txtRPM_0.Enabled = False
                        txtKp2_0.Enabled = False
                        txtKi2_0.Enabled = False
                        txtKd2_0.Enabled = False
                        txtILimit2_0.Enabled = False
                        txtRPSPS2_0.Enabled = False
                        txtRPM2_0.Enabled = False
                        txtStepWait_0.Enabled = True
                        ' Step size is left off here. Index 3 turns it on for the same stage
                        ' types, so copying this block to or from axis 3 must keep that
                        ' difference.
                        txtStepSize_0.Enabled = False
                        txtBacklash_0.Enabled = True
                    ' NI enables the first gain set, including Td, ILimit and both speed fields.
                    ' The second set, ending in 2, and both step fields are off.
                    Case "NI", "FLEX-N", "FLEX-J"
                        ' FLEX-N or FLEX-J on axis 0 also lands here. The outcome is eight enabled
                        ' fields: backlash plus the seven first-set fields Kp, Ki, Kd, Td, ILimit,
                        ' RPSPS and RPM.
                        txtStepWait_0.Enabled = False
                        txtStepSize_0.Enabled = False
                        txtBacklash_0.Enabled = True
                        txtKp_0.Enabled = True
                        txtKi_0.Enabled = True
                        txtKd_0.Enabled = True
                        txtTd_0.Enabled = True
                        txtILimit_0.Enabled = True
                        txtRPSPS_0.Enabled = True
                        txtRPM_0.Enabled = True
                        ' The second set is turned off explicitly rather than left alone. This
                        ' matters when the previous stage was in the STN group and had enabled it.
                        txtKp2_0.Enabled = False
                        txtKi2_0.Enabled = False
                        txtKd2_0.Enabled = False
                        txtILimit2_0.Enabled = False
                        txtRPSPS2_0.Enabled = False
                        txtRPM2_0.Enabled = False
                    ' PI and Serial enable less than NI does. Kp, Ki, Kd and the speed fields are
                    ' on, but Td and ILimit stay off, as does the whole second set.
                    Case "PI", "Serial"
                        ' Counted over all sixteen fields, this case leaves six enabled: backlash,
                        ' Kp, Ki, Kd, RPSPS and RPM.
                        txtStepWait_0.Enabled = False
                        txtStepSize_0.Enabled = False
                        txtBacklash_0.Enabled = True
                        txtKp_0.Enabled = True
                        txtKi_0.Enabled = True
                        txtKd_0.Enabled = True
                        ' Td and ILimit are the only fields whose state differs between this case
                        ' and the NI case. The other fourteen get the same value in both.
                        txtTd_0.Enabled = False
                        txtILimit_0.Enabled = False
                        txtRPSPS_0.Enabled = True
                        txtRPM_0.Enabled = True
                        txtKp2_0.Enabled = False
                        txtKi2_0.Enabled = False
                        txtKd2_0.Enabled = False
                        txtILimit2_0.Enabled = False
                        txtRPSPS2_0.Enabled = False
                        txtRPM2_0.Enabled = False
                    ' This group enables both the first and the second gain, limit and speed sets.
                    ' Only the two step fields are off.
                    Case "STN", "FLEX-S", "FLEX-IDC", "FLEX-IPZ", "FLEX-C"
                        ' Fourteen of the sixteen fields end up enabled here, with only step wait
                        ' and step size off.
                        txtStepWait_0.Enabled = False
                        txtStepSize_0.Enabled = False
                        txtBacklash_0.Enabled = True
                        txtKp_0.Enabled = True
                        txtKi_0.Enabled = True
                        txtKd_0.Enabled = True
                        txtTd_0.Enabled = True
                        txtILimit_0.Enabled = True
                        txtRPSPS_0.Enabled = True
                        txtRPM_0.Enabled = True
                        ' Among the fixed cases, the second set is enabled only by this group and
                        ' by STN-R.
                        txtKp2_0.Enabled = True
                        txtKi2_0.Enabled = True
                        txtKd2_0.Enabled = True
                        txtILimit2_0.Enabled = True
                        txtRPSPS2_0.Enabled = True
                        txtRPM2_0.Enabled = True
                    ' STN-R gives exactly the same enabled set as the STN group above. Changing
                    ' one case without the other makes them differ.
                    Case "STN-R"
                        ' Select Case compares whole strings, not prefixes, so the text STN-R
                        ' never matches the STN group above and reaches only this case.
                        txtStepWait_0.Enabled = False
                        txtStepSize_0.Enabled = False
                        txtBacklash_0.Enabled = True
                        txtKp_0.Enabled = True
                        txtKi_0.Enabled = True
                        txtKd_0.Enabled = True
                        txtTd_0.Enabled = True
                        txtILimit_0.Enabled = True
                        txtRPSPS_0.Enabled = True
                        txtRPM_0.Enabled = True
                        txtKp2_0.Enabled = True
                        txtKi2_0.Enabled = True
                        txtKd2_0.Enabled = True
                        txtILimit2_0.Enabled = True
                        txtRPSPS2_0.Enabled = True
                        txtRPM2_0.Enabled = True
                    ' Copies the current Enabled state from the control-array entries at
                    ' StageToAxis("X"). The copy is taken once, at this call. The X axis must
                    ' already be set, or stale state is copied. Later changes to the X axis are
                    ' not followed until this method runs again for this Index.
                    Case "X Axis"
                        ' StageToAxis is called again on each of these sixteen lines. Its result
                        ' indexes the txtStepWait, txtStepSize and related control arrays, not the
                        ' _0 named controls. No range check on that result is made here.
                        txtStepWait_0.Enabled = txtStepWait(StageToAxis("X")).Enabled
                        txtStepSize_0.Enabled = txtStepSize(StageToAxis("X")).Enabled
                        txtBacklash_0.Enabled = txtBacklash(StageToAxis("X")).Enabled
                        txtKp_0.Enabled = txtKp(StageToAxis("X")).Enabled
                        txtKi_0.Enabled = txtKi(StageToAxis("X")).Enabled
                        txtKd_0.Enabled = txtKd(StageToAxis("X")).Enabled
                        txtTd_0.Enabled = txtTd(StageToAxis("X")).Enabled
                        txtILimit_0.Enabled = txtILimit(StageToAxis("X")).Enabled
                        txtRPSPS_0.Enabled = txtRPSPS(StageToAxis("X")).Enabled
                        txtRPM_0.Enabled = txtRPM(StageToAxis("X")).Enabled
                        ' The result is whatever mix the source entries hold. It need not match
                        ' any of the fixed groups above, so the second set could end up on while
                        ' parts of the first set are off.
                        txtKp2_0.Enabled = txtKp2(StageToAxis("X")).Enabled
                        txtKi2_0.Enabled = txtKi2(StageToAxis("X")).Enabled
                        txtKd2_0.Enabled = txtKd2(StageToAxis("X")).Enabled
                        txtILimit2_0.Enabled = txtILimit2(StageToAxis("X")).Enabled
                        txtRPSPS2_0.Enabled = txtRPSPS2(StageToAxis("X")).Enabled
                        txtRPM2_0.Enabled = txtRPM2(StageToAxis("X")).Enabled
                    ' Same one-time copy as the X Axis case, taken from the entries at
                    ' StageToAxis("Y"). The Y axis must be set before this runs for the copy to
                    ' match it.
                    Case "Y Axis"
                        ' Apart from the "Y" argument, this case matches the X Axis case line for
                        ' line, so a change to one should be made to both.
                        txtStepWait_0.Enabled = txtStepWait(StageToAxis("Y")).Enabled
                        txtStepSize_0.Enabled = txtStepSize(StageToAxis("Y")).Enabled
                        txtBacklash_0.Enabled = txtBacklash(StageToAxis("Y")).Enabled
                        txtKp_0.Enabled = txtKp(StageToAxis("Y")).Enabled
                        txtKi_0.Enabled = txtKi(StageToAxis("Y")).Enabled
                        txtKd_0.Enabled = txtKd(StageToAxis("Y")).Enabled
                        txtTd_0.Enabled = txtTd(StageToAxis("Y")).Enabled
                        txtILimit_0.Enabled = txtILimit(StageToAxis("Y")).Enabled
                        txtRPSPS_0.Enabled = txtRPSPS(StageToAxis("Y")).Enabled
                        txtRPM_0.Enabled = txtRPM(StageToAxis("Y")).Enabled
                        txtKp2_0.Enabled = txtKp2(StageToAxis("Y")).Enabled
                        txtKi2_0.Enabled = txtKi2(StageToAxis("Y")).Enabled
                        txtKd2_0.Enabled = txtKd2(StageToAxis("Y")).Enabled
                        txtILimit2_0.Enabled = txtILimit2(StageToAxis("Y")).Enabled
                        txtRPSPS2_0.Enabled = txtRPSPS2(StageToAxis("Y")).Enabled
                        txtRPM2_0.Enabled = txtRPM2(StageToAxis("Y")).Enabled
                    ' Turns off every field, including backlash, which all named stage types leave
                    ' enabled. An unrecognised or empty stage text therefore locks the whole axis.
                    Case Else
                        txtStepWait_0.Enabled = False
                        txtStepSize_0.Enabled = False
                        txtBacklash_0.Enabled = False
                        txtKp_0.Enabled = False
                        txtKi_0.Enabled = False
                        txtKd_0.Enabled = False
                        txtTd_0.Enabled = False
                        txtILimit_0.Enabled = False
                        txtRPSPS_0.Enabled = False
                        txtRPM_0.Enabled = False
                        txtKp2_0.Enabled = False
                        txtKi2_0.Enabled = False
                        txtKd2_0.Enabled = False
                        txtILimit2_0.Enabled = False
                        txtRPSPS2_0.Enabled = False
                        txtRPM2_0.Enabled = False
                        ' This is the only Text written in this method. The stage handler calls
                        ' InitialiseMotionContents before SetMotionPermissions, so the "X" written
                        ' here replaces the AxisParameters(0).Stage value that the label had just
                        ' been given.
                        lblaxis_0.Text = "X"
                End Select

            ' Index 1 uses the same mapping as Index 0 for the shared stage types. It adds a
            ' FLEX-N / FLEX-J case.
            Case 1
                ' Only cmbStage_1 is read here. The handler's earlier copy into
                ' AxisParameters(1).StageController plays no part in the choice, so the combo text
                ' alone decides the case.
                Select Case cmbStage_1.Text
                    ' Same stepper rule as Index 0: only step wait and backlash stay editable.
                    Case "STP", "STE", "Z Axis", "T Axis"
                        ' Worked example: with STE selected, axis 1 ends with two of its sixteen
                        ' fields enabled, step wait and backlash.
                        txtKp_1.Enabled = False
                        txtKi_1.Enabled = False
                        txtKd_1.Enabled = False
                        txtTd_1.Enabled = False
                        txtILimit_1.Enabled = False
                        txtRPSPS_1.Enabled = False
                        txtRPM_1.Enabled = False
                        txtKp2_1.Enabled = False
                        txtKi2_1.Enabled = False
                        txtKd2_1.Enabled = False
                        txtILimit2_1.Enabled = False
                        txtRPSPS2_1.Enabled = False
                        txtRPM2_1.Enabled = False
                        txtStepWait_1.Enabled = True
                        txtStepSize_1.Enabled = False
                        txtBacklash_1.Enabled = True
                    ' Same as NI on Index 0: the first set with Td and ILimit on, the second set
                    ' off.
                    Case "NI"
                        ' Only the text NI reaches this case on axis 1. FLEX-N and FLEX-J match a
                        ' later case with the same outcome, and Select Case stops at the first
                        ' match, so splitting them off changes no result.
                        txtStepWait_1.Enabled = False
                        txtStepSize_1.Enabled = False
                        txtBacklash_1.Enabled = True
                        txtKp_1.Enabled = True
                        txtKi_1.Enabled = True
                        txtKd_1.Enabled = True
                        txtTd_1.Enabled = True
                        txtILimit_1.Enabled = True
                        txtRPSPS_1.Enabled = True
                        txtRPM_1.Enabled = True
                        txtKp2_1.Enabled = False
                        txtKi2_1.Enabled = False
                        txtKd2_1.Enabled = False
                        txtILimit2_1.Enabled = False
                        txtRPSPS2_1.Enabled = False
                        txtRPM2_1.Enabled = False
                    ' Same as Index 0: Td and ILimit stay off for PI and Serial.
                    Case "PI", "Serial"
                        ' Switching this axis from NI to PI disables Td and ILimit but leaves
                        ' their text. The numbers last entered under NI therefore stay visible,
                        ' greyed out.
                        txtStepWait_1.Enabled = False
                        txtStepSize_1.Enabled = False
                        txtBacklash_1.Enabled = True
                        txtKp_1.Enabled = True
                        txtKi_1.Enabled = True
                        txtKd_1.Enabled = True
                        txtTd_1.Enabled = False
                        txtILimit_1.Enabled = False
                        txtRPSPS_1.Enabled = True
                        txtRPM_1.Enabled = True
                        txtKp2_1.Enabled = False
                        txtKi2_1.Enabled = False
                        txtKd2_1.Enabled = False
                        txtILimit2_1.Enabled = False
                        txtRPSPS2_1.Enabled = False
                        txtRPM2_1.Enabled = False
                    ' Both gain sets on, matching the same group on Index 0.
                    Case "STN", "FLEX-S", "FLEX-IDC", "FLEX-IPZ", "FLEX-C"
                        ' Example: FLEX-IPZ on axis 1 enables fourteen fields, which is every
                        ' field except step wait and step size.
                        txtStepWait_1.Enabled = False
                        txtStepSize_1.Enabled = False
                        txtBacklash_1.Enabled = True
                        txtKp_1.Enabled = True
                        txtKi_1.Enabled = True
                        txtKd_1.Enabled = True
                        txtTd_1.Enabled = True
                        txtILimit_1.Enabled = True
                        txtRPSPS_1.Enabled = True
                        txtRPM_1.Enabled = True
                        txtKp2_1.Enabled = True
                        txtKi2_1.Enabled = True
                        txtKd2_1.Enabled = True
                        txtILimit2_1.Enabled = True
                        txtRPSPS2_1.Enabled = True
                        txtRPM2_1.Enabled = True
                    ' FLEX-N and FLEX-J enable the same fields as NI: the first set fully on, the
                    ' second set and both step fields off.
                    Case "FLEX-N", "FLEX-J"
                        ' Because the NI case comes earlier, only the exact texts FLEX-N and
                        ' FLEX-J arrive here.
                        txtStepWait_1.Enabled = False
                        txtStepSize_1.Enabled = False
                        txtBacklash_1.Enabled = True
                        txtKp_1.Enabled = True
                        txtKi_1.Enabled = True
                        txtKd_1.Enabled = True
                        txtTd_1.Enabled = True
                        txtILimit_1.Enabled = True
                        txtRPSPS_1.Enabled = True
                        txtRPM_1.Enabled = True
                        txtKp2_1.Enabled = False
                        txtKi2_1.Enabled = False
                        txtKd2_1.Enabled = False
                        txtILimit2_1.Enabled = False
                        txtRPSPS2_1.Enabled = False
                        txtRPM2_1.Enabled = False
                        txtBacklash_1.Enabled = True
                    ' Gives the same result as the STN group above, kept as a separate case here
                    ' as well.
                    Case "STN-R"
                        txtStepWait_1.Enabled = False
                        txtStepSize_1.Enabled = False
                        txtBacklash_1.Enabled = True
                        txtKp_1.Enabled = True
                        txtKi_1.Enabled = True
                        txtKd_1.Enabled = True
                        txtTd_1.Enabled = True
                        txtILimit_1.Enabled = True
                        txtRPSPS_1.Enabled = True
                        txtRPM_1.Enabled = True
                        txtKp2_1.Enabled = True
                        txtKi2_1.Enabled = True
                        txtKd2_1.Enabled = True
                        txtILimit2_1.Enabled = True
                        txtRPSPS2_1.Enabled = True
                        txtRPM2_1.Enabled = True
                    ' Snapshot copy from the X axis entries. It depends on that axis having been
                    ' set before this call.
                    Case "X Axis"
                        ' Each assignment reads a different control array at the same lookup. The
                        ' sixteen fields of axis 1 therefore mirror the sixteen matching entries
                        ' of that one source row, field by field.
                        txtStepWait_1.Enabled = txtStepWait(StageToAxis("X")).Enabled
                        txtStepSize_1.Enabled = txtStepSize(StageToAxis("X")).Enabled
                        txtBacklash_1.Enabled = txtBacklash(StageToAxis("X")).Enabled
                        txtKp_1.Enabled = txtKp(StageToAxis("X")).Enabled
                        txtKi_1.Enabled = txtKi(StageToAxis("X")).Enabled
                        txtKd_1.Enabled = txtKd(StageToAxis("X")).Enabled
                        txtTd_1.Enabled = txtTd(StageToAxis("X")).Enabled
                        txtILimit_1.Enabled = txtILimit(StageToAxis("X")).Enabled
                        txtRPSPS_1.Enabled = txtRPSPS(StageToAxis("X")).Enabled
                        txtRPM_1.Enabled = txtRPM(StageToAxis("X")).Enabled
                        txtKp2_1.Enabled = txtKp2(StageToAxis("X")).Enabled
                        txtKi2_1.Enabled = txtKi2(StageToAxis("X")).Enabled
                        txtKd2_1.Enabled = txtKd2(StageToAxis("X")).Enabled
                        txtILimit2_1.Enabled = txtILimit2(StageToAxis("X")).Enabled
                        txtRPSPS2_1.Enabled = txtRPSPS2(StageToAxis("X")).Enabled
                        txtRPM2_1.Enabled = txtRPM2(StageToAxis("X")).Enabled
                    ' Snapshot copy from the Y axis entries. It depends on that axis having been
                    ' set before this call.
                    Case "Y Axis"
                        ' As in the X Axis case, each call looks up "Y" again, and the result
                        ' indexes the control arrays, not the _1 named controls.
                        txtStepWait_1.Enabled = txtStepWait(StageToAxis("Y")).Enabled
                        txtStepSize_1.Enabled = txtStepSize(StageToAxis("Y")).Enabled
                        txtBacklash_1.Enabled = txtBacklash(StageToAxis("Y")).Enabled
                        txtKp_1.Enabled = txtKp(StageToAxis("Y")).Enabled
                        txtKi_1.Enabled = txtKi(StageToAxis("Y")).Enabled
                        txtKd_1.Enabled = txtKd(StageToAxis("Y")).Enabled
                        txtTd_1.Enabled = txtTd(StageToAxis("Y")).Enabled
                        txtILimit_1.Enabled = txtILimit(StageToAxis("Y")).Enabled
                        txtRPSPS_1.Enabled = txtRPSPS(StageToAxis("Y")).Enabled
                        txtRPM_1.Enabled = txtRPM(StageToAxis("Y")).Enabled
                        txtKp2_1.Enabled = txtKp2(StageToAxis("Y")).Enabled
                        txtKi2_1.Enabled = txtKi2(StageToAxis("Y")).Enabled
                        txtKd2_1.Enabled = txtKd2(StageToAxis("Y")).Enabled
                        txtILimit2_1.Enabled = txtILimit2(StageToAxis("Y")).Enabled
                        txtRPSPS2_1.Enabled = txtRPSPS2(StageToAxis("Y")).Enabled
                        txtRPM2_1.Enabled = txtRPM2(StageToAxis("Y")).Enabled
                    ' Every field off, including backlash, for any unlisted stage text.
                    Case Else
                        txtStepWait_1.Enabled = False
                        txtStepSize_1.Enabled = False
                        txtBacklash_1.Enabled = False
                        txtKp_1.Enabled = False
                        txtKi_1.Enabled = False
                        txtKd_1.Enabled = False
                        txtTd_1.Enabled = False
                        txtILimit_1.Enabled = False
                        txtRPSPS_1.Enabled = False
                        txtRPM_1.Enabled = False
                        txtKp2_1.Enabled = False
                        txtKi2_1.Enabled = False
                        txtKd2_1.Enabled = False
                        txtILimit2_1.Enabled = False
                        txtRPSPS2_1.Enabled = False
                        txtRPM2_1.Enabled = False
                        ' As on axis 0, the label is given the text "X". This replaces the Stage
                        ' text that InitialiseMotionContents wrote just before, when the call
                        ' comes from the stage handler.
                        lblaxis_1.Text = "X"
                End Select

            ' Index 2 block, with the same cases and results as the Index 1 block.
            Case 2
                ' Only cmbStage_2 is read here. Nothing else in this block depends on the other
                ' axes, except the X Axis and Y Axis cases, which read the control arrays.
                Select Case cmbStage_2.Text
                    ' Stepper group: step wait and backlash on, step size and all gain, limit and
                    ' speed fields off.
                    Case "STP", "STE", "Z Axis", "T Axis"
                        ' Example: with T Axis on axis 2, the result is the same two enabled
                        ' fields as on axes 0 and 1. Only axis 3 differs for this group.
                        txtKp_2.Enabled = False
                        txtKi_2.Enabled = False
                        txtKd_2.Enabled = False
                        txtTd_2.Enabled = False
                        txtILimit_2.Enabled = False
                        txtRPSPS_2.Enabled = False
                        txtRPM_2.Enabled = False
                        txtKp2_2.Enabled = False
                        txtKi2_2.Enabled = False
                        txtKd2_2.Enabled = False
                        txtILimit2_2.Enabled = False
                        txtRPSPS2_2.Enabled = False
                        txtRPM2_2.Enabled = False
                        txtStepWait_2.Enabled = True
                        txtStepSize_2.Enabled = False
                        txtBacklash_2.Enabled = True
                    ' NI on this axis enables eight fields: backlash and the seven first-set
                    ' fields. The second set and both step fields are off.
                    Case "NI"
                        txtStepWait_2.Enabled = False
                        txtStepSize_2.Enabled = False
                        txtBacklash_2.Enabled = True
                        txtKp_2.Enabled = True
                        txtKi_2.Enabled = True
                        txtKd_2.Enabled = True
                        txtTd_2.Enabled = True
                        txtILimit_2.Enabled = True
                        txtRPSPS_2.Enabled = True
                        txtRPM_2.Enabled = True
                        ' The second set goes off even if an earlier STN-group selection turned it
                        ' on. Its values are kept.
                        txtKp2_2.Enabled = False
                        txtKi2_2.Enabled = False
                        txtKd2_2.Enabled = False
                        txtILimit2_2.Enabled = False
                        txtRPSPS2_2.Enabled = False
                        txtRPM2_2.Enabled = False
                    ' Td and ILimit stay off for PI and Serial, as on the other axes.
                    Case "PI", "Serial"
                        ' This case leaves six fields enabled, the same count as on axes 0, 1 and
                        ' 3.
                        txtStepWait_2.Enabled = False
                        txtStepSize_2.Enabled = False
                        txtBacklash_2.Enabled = True
                        txtKp_2.Enabled = True
                        txtKi_2.Enabled = True
                        txtKd_2.Enabled = True
                        txtTd_2.Enabled = False
                        txtILimit_2.Enabled = False
                        txtRPSPS_2.Enabled = True
                        txtRPM_2.Enabled = True
                        txtKp2_2.Enabled = False
                        txtKi2_2.Enabled = False
                        txtKd2_2.Enabled = False
                        txtILimit2_2.Enabled = False
                        txtRPSPS2_2.Enabled = False
                        txtRPM2_2.Enabled = False
                    ' Fourteen of sixteen fields are on. Only the step fields are off, so no stage
                    ' in this group can have step size edited on any axis.
                    Case "STN", "FLEX-S", "FLEX-IDC", "FLEX-IPZ", "FLEX-C"
                        txtStepWait_2.Enabled = False
                        txtStepSize_2.Enabled = False
                        txtBacklash_2.Enabled = True
                        txtKp_2.Enabled = True
                        txtKi_2.Enabled = True
                        txtKd_2.Enabled = True
                        txtTd_2.Enabled = True
                        txtILimit_2.Enabled = True
                        txtRPSPS_2.Enabled = True
                        txtRPM_2.Enabled = True
                        txtKp2_2.Enabled = True
                        txtKi2_2.Enabled = True
                        txtKd2_2.Enabled = True
                        txtILimit2_2.Enabled = True
                        txtRPSPS2_2.Enabled = True
                        txtRPM2_2.Enabled = True
                    ' FLEX-N and FLEX-J enable the first set only, the same as NI.
                    Case "FLEX-N", "FLEX-J"
                        ' Only FLEX-N and FLEX-J get here, since NI was already matched by the
                        ' earlier case. The eight enabled fields equal the NI result.
                        txtStepWait_2.Enabled = False
                        txtStepSize_2.Enabled = False
                        txtBacklash_2.Enabled = True
                        txtKp_2.Enabled = True
                        txtKi_2.Enabled = True
                        txtKd_2.Enabled = True
                        txtTd_2.Enabled = True
                        txtILimit_2.Enabled = True
                        txtRPSPS_2.Enabled = True
                        txtRPM_2.Enabled = True
                        txtKp2_2.Enabled = False
                        txtKi2_2.Enabled = False
                        txtKd2_2.Enabled = False
                        txtILimit2_2.Enabled = False
                        txtRPSPS2_2.Enabled = False
                        txtRPM2_2.Enabled = False
                        txtBacklash_2.Enabled = True
                    Case "STN-R"
                        ' STN-R gives the same fourteen enabled fields as the STN group on this
                        ' axis.
                        txtStepWait_2.Enabled = False
                        txtStepSize_2.Enabled = False
                        txtBacklash_2.Enabled = True
                        txtKp_2.Enabled = True
                        txtKi_2.Enabled = True
                        txtKd_2.Enabled = True
                        txtTd_2.Enabled = True
                        txtILimit_2.Enabled = True
                        txtRPSPS_2.Enabled = True
                        txtRPM_2.Enabled = True
                        txtKp2_2.Enabled = True
                        txtKi2_2.Enabled = True
                        txtKd2_2.Enabled = True
                        txtILimit2_2.Enabled = True
                        txtRPSPS2_2.Enabled = True
                        txtRPM2_2.Enabled = True
                    ' Snapshot of the X axis entries' current state, read once at this call.
                    Case "X Axis"
                        ' Sixteen lookups through StageToAxis("X") feed the control-array reads.
                        ' The mix copied to axis 2 may match none of the fixed cases above.
                        txtStepWait_2.Enabled = txtStepWait(StageToAxis("X")).Enabled
                        txtStepSize_2.Enabled = txtStepSize(StageToAxis("X")).Enabled
                        txtBacklash_2.Enabled = txtBacklash(StageToAxis("X")).Enabled
                        txtKp_2.Enabled = txtKp(StageToAxis("X")).Enabled
                        txtKi_2.Enabled = txtKi(StageToAxis("X")).Enabled
                        txtKd_2.Enabled = txtKd(StageToAxis("X")).Enabled
                        txtTd_2.Enabled = txtTd(StageToAxis("X")).Enabled
                        txtILimit_2.Enabled = txtILimit(StageToAxis("X")).Enabled
                        txtRPSPS_2.Enabled = txtRPSPS(StageToAxis("X")).Enabled
                        txtRPM_2.Enabled = txtRPM(StageToAxis("X")).Enabled
                        txtKp2_2.Enabled = txtKp2(StageToAxis("X")).Enabled
                        txtKi2_2.Enabled = txtKi2(StageToAxis("X")).Enabled
                        txtKd2_2.Enabled = txtKd2(StageToAxis("X")).Enabled
                        txtILimit2_2.Enabled = txtILimit2(StageToAxis("X")).Enabled
                        txtRPSPS2_2.Enabled = txtRPSPS2(StageToAxis("X")).Enabled
                        txtRPM2_2.Enabled = txtRPM2(StageToAxis("X")).Enabled
                    ' Snapshot of the Y axis entries' current state, read once at this call.
                    Case "Y Axis"
                        ' The Y source row is read in its current state. An axis set to Y Axis and
                        ' refreshed before the Y row is set copies whatever that row held then.
                        txtStepWait_2.Enabled = txtStepWait(StageToAxis("Y")).Enabled
                        txtStepSize_2.Enabled = txtStepSize(StageToAxis("Y")).Enabled
                        txtBacklash_2.Enabled = txtBacklash(StageToAxis("Y")).Enabled
                        txtKp_2.Enabled = txtKp(StageToAxis("Y")).Enabled
                        txtKi_2.Enabled = txtKi(StageToAxis("Y")).Enabled
                        txtKd_2.Enabled = txtKd(StageToAxis("Y")).Enabled
                        txtTd_2.Enabled = txtTd(StageToAxis("Y")).Enabled
                        txtILimit_2.Enabled = txtILimit(StageToAxis("Y")).Enabled
                        txtRPSPS_2.Enabled = txtRPSPS(StageToAxis("Y")).Enabled
                        txtRPM_2.Enabled = txtRPM(StageToAxis("Y")).Enabled
                        txtKp2_2.Enabled = txtKp2(StageToAxis("Y")).Enabled
                        txtKi2_2.Enabled = txtKi2(StageToAxis("Y")).Enabled
                        txtKd2_2.Enabled = txtKd2(StageToAxis("Y")).Enabled
                        txtILimit2_2.Enabled = txtILimit2(StageToAxis("Y")).Enabled
                        txtRPSPS2_2.Enabled = txtRPSPS2(StageToAxis("Y")).Enabled
                        txtRPM2_2.Enabled = txtRPM2(StageToAxis("Y")).Enabled
                    ' Every field off, including backlash.
                    Case Else
                        ' An empty combo also lands here, so all sixteen fields on axis 2 stay off
                        ' until a listed stage type is chosen.
                        txtStepWait_2.Enabled = False
                        txtStepSize_2.Enabled = False
                        txtBacklash_2.Enabled = False
                        txtKp_2.Enabled = False
                        txtKi_2.Enabled = False
                        txtKd_2.Enabled = False
                        txtTd_2.Enabled = False
                        txtILimit_2.Enabled = False
                        txtRPSPS_2.Enabled = False
                        txtRPM_2.Enabled = False
                        txtKp2_2.Enabled = False
                        txtKi2_2.Enabled = False
                        txtKd2_2.Enabled = False
                        txtILimit2_2.Enabled = False
                        txtRPSPS2_2.Enabled = False
                        txtRPM2_2.Enabled = False
                        ' The label again receives "X", overwriting the Stage text set by
                        ' InitialiseMotionContents when the call comes from the stage handler.
                        lblaxis_2.Text = "X"
                End Select

            ' Index 3 block. Its cases match Index 1 and 2, except for the stepper group below.
            Case 3
                ' Every case in this block writes only _3 controls. The X Axis and Y Axis cases
                ' are the only ones that read anything outside axis 3.
                Select Case cmbStage_3.Text
                    ' On this axis the stepper group also enables step size. Indexes 0 to 2 leave
                    ' step size off for the same stage types, so the axes do not all follow one
                    ' rule.
                    Case "STP", "STE", "Z Axis", "T Axis"
                        ' Worked count: STP on axis 3 gives three enabled fields, step wait, step
                        ' size and backlash, against two on axes 0 to 2.
                        txtKp_3.Enabled = False
                        txtKi_3.Enabled = False
                        txtKd_3.Enabled = False
                        txtTd_3.Enabled = False
                        txtILimit_3.Enabled = False
                        txtRPSPS_3.Enabled = False
                        txtRPM_3.Enabled = False
                        txtKp2_3.Enabled = False
                        txtKi2_3.Enabled = False
                        txtKd2_3.Enabled = False
                        txtILimit2_3.Enabled = False
                        txtRPSPS2_3.Enabled = False
                        txtRPM2_3.Enabled = False
                        txtStepWait_3.Enabled = True
                        txtStepSize_3.Enabled = True
                        txtBacklash_3.Enabled = True
                    ' This gives the same eight-field result as NI on the other axes: backlash
                    ' plus Kp, Ki, Kd, Td, ILimit, RPSPS and RPM.
                    Case "NI"
                        txtStepWait_3.Enabled = False
                        txtStepSize_3.Enabled = False
                        txtBacklash_3.Enabled = True
                        txtKp_3.Enabled = True
                        txtKi_3.Enabled = True
                        txtKd_3.Enabled = True
                        txtTd_3.Enabled = True
                        txtILimit_3.Enabled = True
                        txtRPSPS_3.Enabled = True
                        txtRPM_3.Enabled = True
                        txtKp2_3.Enabled = False
                        txtKi2_3.Enabled = False
                        txtKd2_3.Enabled = False
                        txtILimit2_3.Enabled = False
                        txtRPSPS2_3.Enabled = False
                        txtRPM2_3.Enabled = False
                    ' Td and ILimit stay off for PI and Serial, as on the other axes.
                    Case "PI", "Serial"
                        ' Six of sixteen fields are enabled, the same as for PI and Serial on axes
                        ' 0 to 2.
                        txtStepWait_3.Enabled = False
                        txtStepSize_3.Enabled = False
                        txtBacklash_3.Enabled = True
                        txtKp_3.Enabled = True
                        txtKi_3.Enabled = True
                        txtKd_3.Enabled = True
                        txtTd_3.Enabled = False
                        txtILimit_3.Enabled = False
                        txtRPSPS_3.Enabled = True
                        txtRPM_3.Enabled = True
                        txtKp2_3.Enabled = False
                        txtKi2_3.Enabled = False
                        txtKd2_3.Enabled = False
                        txtILimit2_3.Enabled = False
                        txtRPSPS2_3.Enabled = False
                        txtRPM2_3.Enabled = False
                    ' Fourteen fields are on and both step fields are off, the same as this group
                    ' on axes 0 to 2.
                    Case "STN", "FLEX-S", "FLEX-IDC", "FLEX-IPZ", "FLEX-C"
                        txtStepWait_3.Enabled = False
                        txtStepSize_3.Enabled = False
                        txtBacklash_3.Enabled = True
                        txtKp_3.Enabled = True
                        txtKi_3.Enabled = True
                        txtKd_3.Enabled = True
                        txtTd_3.Enabled = True
                        txtILimit_3.Enabled = True
                        txtRPSPS_3.Enabled = True
                        txtRPM_3.Enabled = True
                        txtKp2_3.Enabled = True
                        txtKi2_3.Enabled = True
                        txtKd2_3.Enabled = True
                        txtILimit2_3.Enabled = True
                        txtRPSPS2_3.Enabled = True
                        txtRPM2_3.Enabled = True
                    ' FLEX-N and FLEX-J enable the first set only, the same as NI.
                    Case "FLEX-N", "FLEX-J"
                        ' Only FLEX-N and FLEX-J reach this case, since NI was matched earlier.
                        ' The result is the same eight fields as NI.
                        txtStepWait_3.Enabled = False
                        txtStepSize_3.Enabled = False
                        txtBacklash_3.Enabled = True
                        txtKp_3.Enabled = True
                        txtKi_3.Enabled = True
                        txtKd_3.Enabled = True
                        txtTd_3.Enabled = True
                        txtILimit_3.Enabled = True
                        txtRPSPS_3.Enabled = True
                        txtRPM_3.Enabled = True
                        txtKp2_3.Enabled = False
                        txtKi2_3.Enabled = False
                        txtKd2_3.Enabled = False
                        txtILimit2_3.Enabled = False
                        txtRPSPS2_3.Enabled = False
                        txtRPM2_3.Enabled = False
                        txtBacklash_3.Enabled = True
                    ' The result matches the STN group above on this axis, field for field.
                    Case "STN-R"
                        txtStepWait_3.Enabled = False
                        txtStepSize_3.Enabled = False
                        txtBacklash_3.Enabled = True
                        txtKp_3.Enabled = True
                        txtKi_3.Enabled = True
                        txtKd_3.Enabled = True
                        txtTd_3.Enabled = True
                        txtILimit_3.Enabled = True
                        txtRPSPS_3.Enabled = True
                        txtRPM_3.Enabled = True
                        txtKp2_3.Enabled = True
                        txtKi2_3.Enabled = True
                        txtKd2_3.Enabled = True
                        txtILimit2_3.Enabled = True
                        txtRPSPS2_3.Enabled = True
                        txtRPM2_3.Enabled = True
                    ' Snapshot copy from the X axis entries. The X axis must be set before this
                    ' runs.
                    Case "X Axis"
                        ' The copied states replace whatever a fixed case had set before. After
                        ' switching from STP to X Axis, step size on this axis therefore follows
                        ' the source row rather than staying on.
                        txtStepWait_3.Enabled = txtStepWait(StageToAxis("X")).Enabled
                        txtStepSize_3.Enabled = txtStepSize(StageToAxis("X")).Enabled
                        txtBacklash_3.Enabled = txtBacklash(StageToAxis("X")).Enabled
                        txtKp_3.Enabled = txtKp(StageToAxis("X")).Enabled
                        txtKi_3.Enabled = txtKi(StageToAxis("X")).Enabled
                        txtKd_3.Enabled = txtKd(StageToAxis("X")).Enabled
                        txtTd_3.Enabled = txtTd(StageToAxis("X")).Enabled
                        txtILimit_3.Enabled = txtILimit(StageToAxis("X")).Enabled
                        txtRPSPS_3.Enabled = txtRPSPS(StageToAxis("X")).Enabled
                        txtRPM_3.Enabled = txtRPM(StageToAxis("X")).Enabled
                        txtKp2_3.Enabled = txtKp2(StageToAxis("X")).Enabled
                        txtKi2_3.Enabled = txtKi2(StageToAxis("X")).Enabled
                        txtKd2_3.Enabled = txtKd2(StageToAxis("X")).Enabled
                        txtILimit2_3.Enabled = txtILimit2(StageToAxis("X")).Enabled
                        txtRPSPS2_3.Enabled = txtRPSPS2(StageToAxis("X")).Enabled
                        txtRPM2_3.Enabled = txtRPM2(StageToAxis("X")).Enabled
                    ' Snapshot copy from the Y axis entries. The Y axis must be set before this
                    ' runs.
                    Case "Y Axis"
                        ' Same lookup pattern as the X Axis case, using "Y". Each of the sixteen
                        ' fields takes the Enabled state of the matching control-array entry.
                        txtStepWait_3.Enabled = txtStepWait(StageToAxis("Y")).Enabled
                        txtStepSize_3.Enabled = txtStepSize(StageToAxis("Y")).Enabled
                        txtBacklash_3.Enabled = txtBacklash(StageToAxis("Y")).Enabled
                        txtKp_3.Enabled = txtKp(StageToAxis("Y")).Enabled
                        txtKi_3.Enabled = txtKi(StageToAxis("Y")).Enabled
                        txtKd_3.Enabled = txtKd(StageToAxis("Y")).Enabled
                        txtTd_3.Enabled = txtTd(StageToAxis("Y")).Enabled
                        txtILimit_3.Enabled = txtILimit(StageToAxis("Y")).Enabled
                        txtRPSPS_3.Enabled = txtRPSPS(StageToAxis("Y")).Enabled
                        txtRPM_3.Enabled = txtRPM(StageToAxis("Y")).Enabled
                        txtKp2_3.Enabled = txtKp2(StageToAxis("Y")).Enabled
                        txtKi2_3.Enabled = txtKi2(StageToAxis("Y")).Enabled
                        txtKd2_3.Enabled = txtKd2(StageToAxis("Y")).Enabled
                        txtILimit2_3.Enabled = txtILimit2(StageToAxis("Y")).Enabled
                        txtRPSPS2_3.Enabled = txtRPSPS2(StageToAxis("Y")).Enabled
                        txtRPM2_3.Enabled = txtRPM2(StageToAxis("Y")).Enabled
                    ' Every field off, including backlash, for any unlisted stage text.
                    Case Else
                        ' All sixteen fields are off. Axis 3 differs from the other axes only in
                        ' the stepper group, not in this fallback.
                        txtStepWait_3.Enabled = False
                        txtStepSize_3.Enabled = False
                        txtBacklash_3.Enabled = False
                        txtKp_3.Enabled = False
                        txtKi_3.Enabled = False
                        txtKd_3.Enabled = False
                        txtTd_3.Enabled = False
                        txtILimit_3.Enabled = False
                        txtRPSPS_3.Enabled = False
                        txtRPM_3.Enabled = False
                        txtKp2_3.Enabled = False
                        txtKi2_3.Enabled = False
                        txtKd2_3.Enabled = False
                        txtILimit2_3.Enabled = False
                        txtRPSPS2_3.Enabled = False
                        txtRPM2_3.Enabled = False
                        ' As on the other axes, the label receives "X" and overwrites the Stage
                        ' text shown by InitialiseMotionContents.
                        lblaxis_3.Text = "X"
                End Select

        End Select

    End Sub

End Class
