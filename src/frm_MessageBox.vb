''' <summary>
''' The program's message box. DisplayMessage sets the prompt, shows and places the buttons and
''' returns State.Msg_MessageResponse, which the button pressed sets to the standard result
''' code (vbOK 1 ... vbNo 7) before closing the box.
''' </summary>
Public Class frm_MessageBox

    Private Sub cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click, cmdCancel.Click, cmdAbort.Click, cmdRetry.Click, cmdIgnore.Click, cmdYes.Click, cmdNo.Click
        Select Case eventSender.Name
            Case "cmdOK" : State.Msg_MessageResponse = vbOK
            Case "cmdCancel" : State.Msg_MessageResponse = vbCancel
            Case "cmdAbort" : State.Msg_MessageResponse = vbAbort
            Case "cmdRetry" : State.Msg_MessageResponse = vbRetry
            Case "cmdIgnore" : State.Msg_MessageResponse = vbIgnore
            Case "cmdYes" : State.Msg_MessageResponse = vbYes
            Case "cmdNo" : State.Msg_MessageResponse = vbNo
        End Select
        Me.Close()
    End Sub

End Class
