' Provides the button handlers on this form for reviewing a stage position layout, choosing the
' area function, acquisition script and position map files, stopping a run, and saving the test
' parameters under a new name. The review and map browse handlers both rebuild the shared
' garrLayout array through InitialiseMap. In that array, column 0 is a header and each later
' column holds X, Y, Z and force in rows 1 to 4. Chosen files are stored in the Test structure as
' a relative folder followed by the file name. The review and stop handlers share the
' gblProcessCancelled flag, and the file dialogs run with the instrument timer disabled.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form

    Public Sub cmdReview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReview.Click
        Dim intIndex As Integer
        Dim fltProbeSpacingX As Single
        Dim fltProbeSpacingY As Single
        Dim fltProbeSpacingZ As Single
        Dim intStartIndex As Integer
        Dim intEndIndex As Integer

        ' Both buttons stay disabled while the review runs, so it cannot be started again or the
        ' form closed midway. Every path ends at Exit_Here, which enables them again.
        cmdReview.Enabled = False
        cmdClose.Enabled = False
        gblProcessCancelled = False

        intStartIndex = 0
        intEndIndex = 0
        fltProbeSpacingX = 0
        fltProbeSpacingY = 0
        fltProbeSpacingZ = 0

        'Check that probe is at zero depth.
        If State.CurrentZ Then
            ' The Z check above tests the raw value as a Boolean, so any non-zero Z blocks the
            ' review, however small it is.
            DisplayMessage("Must be at zero Z to review map coordinates.", 0, "Attention")
            GoTo Exit_Here
        End If

        Call InitialiseVariables()

        'Check that map coordinates hase been set before starting testing
        'at the next position
        If Math.Round(State.CurrentX, 2) <> 0 Or Math.Round(State.CurrentY, 2) <> 0 Or Math.Round(State.CurrentZ, 2) <> 0 Then
            ' Positions are rounded to two decimals first, so an X of 0.004 counts as zero. Style
            ' 4 gives Yes and No buttons. Yes makes the current position the new origin on all
            ' three axes, and No keeps the old origin.
            If DisplayMessage("Stage position is not zero." & Chr(13) & Chr(10) & "Accept (" & VB6.Format(State.CurrentX, "#####0.0") & "," & VB6.Format(State.CurrentY, "###,##0.0") & "," & VB6.Format(State.CurrentZ, "###,##0.0") & ")" & Chr(13) & Chr(10) & "as new zero position?", 4, "Attention") = MsgBoxResult.Yes Then
                Call ResetStageMovement("X")
                Call ResetStageMovement("Y")
                Call ResetStageMovement("Z")
            Else
                'Carry on, independent moves may be permitted
            End If
        End If

        ' The offset applies only when the method is not Map. After the move the axes are reset,
        ' so the offset point becomes the origin for the positions that follow.
        If (Test.PositionOffsetX <> 0 Or Test.PositionOffsetY <> 0) And Test.PositionMethod <> "Map" Then
            If DisplayMessage("Move stages by offset amount?" & Chr(13) & Chr(10) & "X: " & Test.PositionOffsetX & ", Y: " & Test.PositionOffsetY & " um", 4, "Attention") = MsgBoxResult.Yes Then
                Call MoveStage("X", Test.PositionOffsetX, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                Call MoveStage("Y", Test.PositionOffsetY, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                Call ResetStageMovement("X")
                Call ResetStageMovement("Y")
                Call ResetStageMovement("Z")
            End If
        End If

        ' Each checked option rebuilds garrLayout from the same form fields. Val takes the leading
        ' number of the text, so an empty or non-numeric box passes 0.
        If optLine.Checked Then
            Call InitialiseMap("Line", cmbPositionDirection.Text, CSng(Val(txtPositionPerLine.Text)), CSng(Val(txtPositionInterval.Text)), CSng(Val(txtAcquisitionMaximum.Text)), CSng(Val(txtAcquisitionDelta.Text)), Test.PositionMapFile)
        End If
        If optArea.Checked Then
            Call InitialiseMap("Area", cmbPositionDirection.Text, CSng(Val(txtPositionPerLine.Text)), CSng(Val(txtPositionInterval.Text)), CSng(Val(txtAcquisitionMaximum.Text)), CSng(Val(txtAcquisitionDelta.Text)), Test.PositionMapFile)
        End If
        If optMap.Checked Then
            Call InitialiseMap("Map", cmbPositionDirection.Text, CSng(Val(txtPositionPerLine.Text)), CSng(Val(txtPositionInterval.Text)), CSng(Val(txtAcquisitionMaximum.Text)), CSng(Val(txtAcquisitionDelta.Text)), Test.PositionMapFile)
        End If

        ' Stepping needs a position after the header column. Index 1 is the first position.
        If UBound(garrLayout, 2) > 0 Then
            ' Choosing Cancel here skips the whole review and shows no message.
            If DisplayMessage("About to move stage according to " & Test.PositionMethod, MsgBoxStyle.OkCancel, "Attention") = MsgBoxResult.Ok Then

                ' Rows 1 to 3 of each column are passed to the move, and row 4 holds the force
                ' shown for that position.
                For intIndex = 1 To UBound(garrLayout, 2)
                    ' The column index and its X, Y and Z values from rows 1 to 3 are passed to
                    ' LayoutFileMove.
                    Call LayoutFileMove(intIndex, garrLayout(1, intIndex), garrLayout(2, intIndex), garrLayout(3, intIndex), False, False)

                    ' For example, a force of 12.5 is shown as 12.50.
                    txtMapFileForce.Text = VB6.Format(garrLayout(4, intIndex), "###0.00")

                    Call Wait(0.1)

                    ' At the last position with no return, the loop ends without a prompt. When a
                    ' return is set, the prompt below is skipped at the last index, and the return
                    ' prompt after the loop takes its place.
                    If intIndex = UBound(garrLayout, 2) And Not Test.PositionReturn Then Exit For

                    If intIndex < UBound(garrLayout, 2) Then
                        ' The prompt shows where the stage is and where the next column will take
                        ' it. Cancel sets the shared flag, and the final message reports it.
                        If DisplayMessage("At location (" & State.CurrentX & "," & State.CurrentY & "," & State.CurrentZ & ")" & Chr(13) & Chr(10) & "Next position is: (" & garrLayout(1, intIndex + 1) & "," & garrLayout(2, intIndex + 1) & "," & garrLayout(3, intIndex + 1) & ")" & Chr(13) & Chr(10) & "Continue or Cancel", MsgBoxStyle.OKCancel, "Map File Review") = MsgBoxResult.Cancel Then
                            gblProcessCancelled = True
                            Exit For
                        End If
                    End If
                Next intIndex

                ' The return to the origin runs only when the user has not cancelled. It is sent
                ' with the last column index and coordinates 0, 0, 0.
                If Test.PositionReturn And Not gblProcessCancelled Then
                    If DisplayMessage("At location (" & State.CurrentX & "," & State.CurrentY & "," & State.CurrentZ & ")" & Chr(13) & Chr(10) & "Next position is: (0,0,0)" & Chr(13) & Chr(10) & "Continue or Cancel", MsgBoxStyle.OKCancel, "Map File Review") = MsgBoxResult.Cancel Then
                        gblProcessCancelled = True
                    Else
                        Call LayoutFileMove(UBound(garrLayout, 2), 0, 0, 0, False, False)
                    End If
                End If

                If gblProcessCancelled Then
                    DisplayMessage("Review " & Test.PositionMethod & " cancelled.", 0, "Attention")
                Else
                    DisplayMessage("Review " & Test.PositionMethod & " completed. ", 0, "Attention")
                End If
            End If
        Else
            ' This is reached when garrLayout has only its header column and no position to step
            ' to.
            DisplayMessage("Cannot move stage", 0, "Warning")
        End If

Exit_Here:
        cmdReview.Enabled = True
        cmdClose.Enabled = True

    End Sub

    Private Sub cmdTestStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestStop.Click

        ' Both flags are set. The review handler reads gblProcessCancelled after its loop to
        ' choose the final message.
        gblProcessCancelled = True
        gblUserCancelled = True

    End Sub

    Private Sub cmdBrowseAreaFunctionFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseAreaFunctionFile.Click
        Dim strFolder As String
        Dim strNewFile As String

        cmdBrowseAreaFunctionFile.Enabled = False

        'Determine the most appropriate folder for the dialog
        If Test.AreaFunctionFile <> "" And My.Computer.FileSystem.FileExists(Test.AreaFunctionFile) Then
            ' When a valid file is already set, the dialog opens in its folder. Otherwise it opens
            ' in the current directory.
            strFolder = GetRelativePath(Test.AreaFunctionFile, My.Computer.FileSystem.CurrentDirectory)
        Else
            strFolder = My.Computer.FileSystem.CurrentDirectory
        End If

        'Prompt the user for a file to open.
        strNewFile = OpenDiskFile("Area function file (*.afn)|*.afn", Test.AreaFunctionFile, strFolder, True, True)

        If strNewFile <> "" Then
            'Store the details in the test parameter structure and update the display.
            Test.AreaFunctionFile = GetRelativePath(strNewFile, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(strNewFile)
            txtAreaFunctionFile.Text = FormatCaption("", Test.AreaFunctionFile, 40)

            'Read and validate the custom area function.
            ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, True)
            CheckAFNVersion()
            CheckAFNType()
        End If

        cmdBrowseAreaFunctionFile.Enabled = True

    End Sub

    Private Sub cmdBrowseAcquisitionScriptFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseAcquisitionScriptFile.Click
        Dim strFolder As String
        Dim strNewFile As String

        cmdBrowseAcquisitionScriptFile.Enabled = False

        'Determine the most appropriate folder for the dialog
        If Test.AcquisitionScriptFile <> "" And My.Computer.FileSystem.FileExists(Test.AcquisitionScriptFile) Then
            strFolder = GetRelativePath(Test.AcquisitionScriptFile, My.Computer.FileSystem.CurrentDirectory)
        Else
            strFolder = My.Computer.FileSystem.CurrentDirectory
        End If

        'Prompt the user for a file to open.
        strNewFile = OpenDiskFile("Script file (*.scp)|*.scp", Test.AcquisitionScriptFile, strFolder, True, True)

        If strNewFile <> "" Then
            'Check for IBIS script
            If UCase(My.Computer.FileSystem.GetName(strNewFile)) = "IBIS.SCP" Then
                Test.AcquisitionScriptFile = ""
                txtAcquisitionScriptFile.Text = ""
            Else
                'Store the details in the test parameter structure and update the display.
                Test.AcquisitionScriptFile = GetRelativePath(strNewFile, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(strNewFile)
                txtAcquisitionScriptFile.Text = FormatCaption("", Test.AcquisitionScriptFile, 40)
            End If
        End If

        cmdBrowseAcquisitionScriptFile.Enabled = True

    End Sub

    Private Sub cmdBrowsePositionMapFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowsePositionMapFile.Click
        Dim strFolder As String
        Dim strNewFile As String

        ' On any error, the handler logs the event, warns the user and enables the timer again, so
        ' a failed load never leaves the timer off.
        On Error GoTo Err_Handler

        'Determine the most appropriate folder for the dialog
        If Test.PositionMapFile <> "" And My.Computer.FileSystem.FileExists(Test.PositionMapFile) Then
            strFolder = GetRelativePath(Test.PositionMapFile, My.Computer.FileSystem.CurrentDirectory)
        Else
            strFolder = My.Computer.FileSystem.CurrentDirectory
        End If

        ' The timer stays disabled while the dialog is open. It is enabled again on the normal
        ' path and in the error handler.
        InstrumentTimer("Disabled")
        'Prompt the user for a file to open.
        strNewFile = OpenDiskFile("Map files (*.map)|*.map", Test.PositionMapFile, strFolder, False, False)

        If strNewFile <> "" Then
            'Store the details in the test parameter structure and update the display.
            Test.PositionMapFile = GetRelativePath(strNewFile, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(strNewFile)
            txtPositionMapFile.Text = FormatCaption("", Test.PositionMapFile, 40)
            ' Loading a map also selects the Map option, so a later review rebuilds the layout
            ' from this file.
            optMap.Checked = True

            'Load the map file
            Call InitialiseMap("Map", cmbPositionDirection.Text, CSng(Val(txtPositionPerLine.Text)), CSng(Val(txtPositionInterval.Text)), CSng(Val(txtAcquisitionMaximum.Text)), CSng(Val(txtAcquisitionDelta.Text)), Test.PositionMapFile)

            ' With any position, show the force of the last position. Otherwise fall
            ' back to the test's maximum.
            If UBound(garrLayout, 2) > 0 Then
                ' Row 4 of the last column is shown as the map force. For a layout with only its
                ' header column, the test's acquisition maximum is shown instead.
                txtMapFileForce.Text = garrLayout(4, UBound(garrLayout, 2))
            Else
                txtMapFileForce.Text = Test.AcquisitionMaximum
            End If

            Call CalculateLayoutArray(True)
        Else
        End If
        InstrumentTimer("Enabled")

        Exit Sub

Err_Handler:
        LogEvent("cmdBrowseMapFile_Click: " & Err.Description, EventLogEntryType.Error)
        DisplayMessage("Map file could not be loaded: " & Err.Description, 0, "Warning")
        InstrumentTimer("Enabled")
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim strNewFile As String
        Dim strCaption As String
        Dim intSelection As Integer

        cmdSave.Enabled = False

        ' Without a loaded parameter file there is nothing to save, so the handler exits before
        ' disabling the timer.
        If State.TestParameterFile = "" Then
            strCaption = "No test parameter file loaded."
            intSelection = 0
            DisplayMessage(strCaption, intSelection, "Test Parameter file")
            GoTo Exit_Here
        End If

        Call InstrumentTimer("Disabled")
        ' The dialog suggests the current file name. An empty result means the user cancelled, and
        ' nothing is changed.
        strNewFile = SaveDiskFile("Test Parameter Files (*.tst;*par)|*.tst;*.par", GetFileName(State.TestParameterFile), False, False)

        If strNewFile <> "" Then
            ' Test data is copied only when the new name differs from the current one. Saving over
            ' the same file copies nothing.
            If strNewFile <> State.TestParameterFile Then CopyTestDataFile(State.TestParameterFile, strNewFile, True)

            Call InitialiseVariables()
            State.TestParameterFile = strNewFile
            ' The log file name comes from GetBaseName of the new parameter file with ".log"
            ' appended, so it follows the new name.
            State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
            Call SaveTestParameters(State.TestParameterFile, False)
            Call LogActivity("Currently opened file: " & State.TestParameterFile, False, False, False, State.LogTextColour)

            Call UpdateWindowCaptions()
        End If

        ' The timer is enabled again only when none of the Analysis, Modelling or Theory forms are
        ' open.
        If Not FormOpen("Analysis") And Not FormOpen("Modelling") And Not FormOpen("Theory") Then
            Call InstrumentTimer("Enabled")
        End If

Exit_Here:
        ' This point is reached both after a save and after the early exit for a missing file, so
        ' the button is always enabled again.
        cmdSave.Enabled = True
        'Button has static focus
        cmdSave.Focus()

    End Sub

End Class
