' Handles input on the analysis form. It checks and applies the file comment, copies numeric text
' boxes into properties of Test as the user types, and shows or hides controls for the
' hardness/modulus options and the creep model choice. Most handlers return at once while
' IsInitializing is set, so filling the controls from Test does not write values back into it. The
' detailed/summary options call the file list's selection handler directly to refresh what is
' shown. Option Strict Off allows the late-bound eventSender.Checked calls below.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancelling the validation keeps focus in the box while the comment holds a semicolon. The
    ''' whole text is selected so that typing replaces it, and the error icon explains the
    ''' rejection.
    ''' </summary>
    Private Sub txtFileComment_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFileComment.Validating
        If InStr(txtFileComment.Text, ";") > 0 Then
            e.Cancel = True
            txtFileComment.Select(0, txtFileComment.Text.Length)
            ErrorProvider1.SetError(txtFileComment, "Invalid character ; in comment")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Validated is raised only when Validating was not cancelled, so this clears any error left
    ''' from an earlier rejected attempt.
    ''' </summary>
    Private Sub txtFileComment_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileComment.Validated
        ErrorProvider1.SetError(txtFileComment, "")
    End Sub

    Private Sub txtFileComment_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileComment.KeyPress
        If IsInitializing Then Exit Sub

        ' Enter (character 13) applies the comment through ApplyCalculations. Setting e.Handled
        ' stops the text box from processing the key itself. The file list and buttons are
        ' disabled for the duration of the call, so the selection cannot change or be re-triggered
        ' mid-run. They are re-enabled afterwards, and focus returns to the list.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            cmdSetComment.Enabled = False
            lstFiles.Enabled = False
            cmdSelectAll.Enabled = False
            ApplyCalculations("Comment", "", False)
            lstFiles.Enabled = True
            cmdSelectAll.Enabled = True
            cmdSetComment.Enabled = True
            lstFiles.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub optHardness_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHardness.CheckedChanged
        ' CheckedChanged fires on both radio buttons of the pair, so only the newly checked one
        ' acts. Hardness mode shows txtHSpecimen and chkMartens and hides the modulus and Poisson
        ' inputs; optModulus below does the reverse.
        If eventSender.Checked Then
            lblSpecimenModulus.Text = "Hardness (H)"
            lblSpecimenPoisson.Visible = False
            lblnuSpecimenArea.Visible = False
            txtESpecimen.Visible = False
            txtnuSpecimenArea.Visible = False
            chkMartens.Visible = True
            txtHSpecimen.Visible = True
        End If
    End Sub

    Private Sub optModulus_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optModulus.CheckedChanged
        If eventSender.Checked Then
            lblSpecimenModulus.Text = "Modulus (E)"
            lblSpecimenPoisson.Visible = True
            lblnuSpecimenArea.Visible = True
            txtESpecimen.Visible = True
            txtnuSpecimenArea.Visible = True
            chkMartens.Visible = False
            txtHSpecimen.Visible = False
        End If
    End Sub

    Private Sub txtBeta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeta.TextChanged
        If IsInitializing Then Exit Sub

        ' Val reads only the leading numeric part and yields 0 for empty or non-numeric text. For
        ' example, "2.5x" gives 2.5 and "" gives 0. It always expects a period as the decimal
        ' separator.
        Test.Indenter_Beta = Val(txtBeta.Text)
    End Sub

    Private Sub txtCf_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCf.TextChanged
        If IsInitializing Then Exit Sub
        Test.Analysis_Cf = Val(txtCf.Text)
    End Sub

    Private Sub txteta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txteta.TextChanged
        If IsInitializing Then Exit Sub
        Test.Indenter_Eta = Val(txteta.Text)
    End Sub

    Private Sub txthiNum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txthiNum.TextChanged
        If IsInitializing Then Exit Sub
        Test.Analysis_hiPoints = Val(txthiNum.Text)
    End Sub

    Private Sub txtnuSpecimen_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtnuSpecimen.TextChanged
        If IsInitializing Then Exit Sub
        Test.SpecimenPoissonsRatio = Val(txtnuSpecimen.Text)
    End Sub

    Private Sub optDetailed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDetailed.CheckedChanged
        If IsInitializing Then Exit Sub
        ' Only the button that became checked triggers the refresh, so one toggle redraws the
        ' output once rather than twice.
        If optDetailed.Checked Then
            lstFiles_SelectedIndexChanged(lstFiles, New System.EventArgs())
        End If
    End Sub

    Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged
        If IsInitializing Then Exit Sub
        If optSummary.Checked Then
            lstFiles_SelectedIndexChanged(lstFiles, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' This handler has no IsInitializing guard, so it also runs while the form is being set up.
    ''' Text that matches none of the three model names leaves every visibility unchanged.
    ''' </summary>
    Private Sub cmbCreepModel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCreepModel.SelectedIndexChanged

        Select Case cmbCreepModel.Text
            Case "Voigt-3"
                fraE2.Visible = True
                fraE1.Visible = True
                fran1.Visible = True
                fran2.Visible = False
                ' For non-advanced users the tolerance and iteration controls are left as they
                ' were. If Maxwell hid them earlier, they stay hidden.
                If Setup.InstrumentAdvancedUser Then
                    txtTolerance.Visible = True
                    txtIterations.Visible = True
                    lblIterations.Visible = True
                    lblTolerance.Visible = True
                End If
                ' Exactly one of the three model images is visible for each recognised model.
                imgModel1.Visible = False
                imgModel2.Visible = True
                imgModel3.Visible = False
            Case "Voigt-4"
                fraE2.Visible = True
                fraE1.Visible = True
                fran1.Visible = True
                fran2.Visible = True
                If Setup.InstrumentAdvancedUser Then
                    txtTolerance.Visible = True
                    txtIterations.Visible = True
                    lblIterations.Visible = True
                    lblTolerance.Visible = True
                End If
                imgModel1.Visible = False
                imgModel2.Visible = False
                imgModel3.Visible = True
            Case "Maxwell"
                fraE2.Visible = False
                fraE1.Visible = True
                fran1.Visible = True
                fran2.Visible = False
                txtTolerance.Visible = False
                txtIterations.Visible = False
                lblIterations.Visible = False
                lblTolerance.Visible = False

                imgModel1.Visible = True
                imgModel2.Visible = False
                imgModel3.Visible = False
        End Select
    End Sub

    Private Sub txtScratchSlope_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScratchSlope.TextChanged
        If IsInitializing Then Exit Sub
        Test.ScratchSlope = Val(txtScratchSlope.Text)
    End Sub
End Class
