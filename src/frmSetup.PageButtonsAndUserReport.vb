' Event handlers for the setup form switch between its four settings pages and keep the derived
' tolerance and range labels in step with the numbers typed into them. They also print or list
' support files and build user reports. Most label handlers first check IsInitializing and do
' nothing while it is set, so filling the form does not trigger recalculation. The Save and Cancel
' buttons both close the form and then activate the main menu; closing always runs the FormClosing
' handler, which shows the instrument form again and restarts the instrument timer. UserReport
' reads the shared garrCustomers table and records its output file name in State.TestTempFile,
' which the report button then reads.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

	Private Sub cmdCustomers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCustomers.Click
        ' The customer list sits next to the executable and is copied line by line into the
        ' activity log; a missing file gives only a message.
        Dim strFile As String = My.Application.Info.DirectoryPath & "\People.txt"
        Dim swFile As IO.StreamReader

RETRY:
        If My.Computer.FileSystem.FileExists(strFile) = True Then
            swFile = My.Computer.FileSystem.OpenTextFileReader(strFile)
            Do While swFile.EndOfStream = False
                LogActivity(swFile.ReadLine)
            Loop
            swFile.Close()
            swFile = Nothing
        Else
            DisplayMessage("Customers file not found.", 0, "Attention")

        End If
    End Sub

    Private Sub cmdInstrument_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInstrument.Click
        ' Each page button shows its own frame, hides the other three and disables itself, so the
        ' one disabled button marks the current page.
        fraInstrument.Visible = True
        fraIO.Visible = False
        fraOther.Visible = False
        fraMotion.Visible = False

        cmdInstrument.Enabled = False
        cmdIO.Enabled = True
        cmdMotion.Enabled = True
        cmdOther.Enabled = True
    End Sub

    Private Sub cmdIO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIO.Click
        fraInstrument.Visible = False
        fraIO.Visible = True
        fraOther.Visible = False
        fraMotion.Visible = False

        cmdInstrument.Enabled = True
        cmdIO.Enabled = False
        cmdMotion.Enabled = True
        cmdOther.Enabled = True
    End Sub

	Private Sub cmdMotion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMotion.Click
		fraInstrument.Visible = False
		fraIO.Visible = False
		fraOther.Visible = False
		fraMotion.Visible = True

		cmdInstrument.Enabled = True
		cmdIO.Enabled = True
		cmdMotion.Enabled = False
		cmdOther.Enabled = True
	End Sub

	Private Sub cmdOther_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOther.Click
		fraInstrument.Visible = False
		fraIO.Visible = False
		fraOther.Visible = True
		fraMotion.Visible = False

		cmdInstrument.Enabled = True
		cmdIO.Enabled = True
		cmdMotion.Enabled = True
		cmdOther.Enabled = False
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
		frmMainMenu.Activate()
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

		' The button stays disabled until PrintDiskFile returns, then is enabled again.
		cmdPrint.Enabled = False

		' The settings file printed depends on the application name: umis.ini for UMIS, otherwise
		' ibis.ini, both in the program folder.
		If Setup.SoftwareApplication = "UMIS" Then
			PrintDiskFile(My.Application.Info.DirectoryPath & "\umis.ini")
		Else
			PrintDiskFile(My.Application.Info.DirectoryPath & "\ibis.ini")
		End If
		cmdPrint.Enabled = True

	End Sub

	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		' On any error, ProcessError decides: a return of 5 skips the failing line with Resume
		' Next, and any other value retries the same line with Resume.
		On Error GoTo localErr

        ' Saving is refused while the indenter is at Surface or Gap with real hardware fitted; in
        ' simulation the position is ignored.
        If ((State.IndenterPosition = "Surface") Or (State.IndenterPosition = "Gap")) And (Setup.InstrumentHardwareFitted = True) Then
            DisplayMessage("Indenter is still in contact with specimen.", 0, "Attention")
        Else

            cmdSave.Enabled = False

            InitialiseVariables()

            If Setup.InstrumentHardwareFitted = True Then
                ShowMessage("Initialising hardware, please wait...", "Attention")
                ' The result of InitialiseHardware replaces the fitted flag, so a failed start
                ' drops the program into simulation mode, logged in red with later log text in
                ' dark orange.
                Setup.InstrumentHardwareFitted = InitialiseHardware(True)
                ShowMessage("", "")
                ' The instrument form's buttons are switched off after hardware start, whatever
                ' the outcome.
                frmInstrument.SetButtonPermissions((False))
                If Setup.InstrumentHardwareFitted = True Then
                    frmMainMenu.txtActivityLog.ForeColor = Color.Black
                    frmMainMenu.cmdDiagnostics.Enabled = True
                Else
                    LogActivity("Simulation mode", False, False, True, Color.Red)
                    State.LogTextColour = Color.DarkOrange
                End If
            Else
                frmMainMenu.txtActivityLog.ForeColor = Color.Red
            End If

            ' Only the Admin access level keeps the main menu's Setup button enabled. FormClosing
            ' applies the same rule again.
            If State.SoftwareSecurityAccess = "Admin" Then
                frmMainMenu.cmdSetup.Enabled = True
            Else
                frmMainMenu.cmdSetup.Enabled = False
            End If

            ' Motion settings always go to Motion.ini in the program folder, while instrument
            ' settings go to whatever file State.TestINIFile names.
            SaveMotionParameters(My.Application.Info.DirectoryPath & "\Motion.ini", False)
            SaveInstrumentParameters(State.TestINIFile, False)


            cmdSave.Enabled = True
            Me.Close()
            frmMainMenu.Activate()
        End If

		Exit Sub

localErr: 
		If ProcessError(Err.Number, Err.Description, Err.Source, "saving initial settings") = 5 Then
			Resume Next
		End If
		Resume 
	End Sub

	Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClose.Click
        Me.Close()
	End Sub

	Private Sub frmSetup_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Cancel is read and written back unchanged, so closing is never blocked; the handler only
		' restores the rest of the program's state.
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason


		gblProcessCancelled = False
		frmInstrument.Visible = True
		frmMainMenu.cmdSetup.Enabled = (State.SoftwareSecurityAccess = "Admin")
		frmMainMenu.cmdSetup.Focus()
		' The instrument timer is enabled on every close, whether the form was saved, cancelled or
		' closed from its caption image.
		InstrumentTimer("Enabled")
		eventArgs.Cancel = Cancel
	End Sub

	Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click
		Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0031")
	End Sub

	Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000 'use VB6-style numeric values
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y

		Dim H As Integer
		' With the left button held, the form releases mouse capture and sends itself a non-client
		' button-down on the caption, so dragging the caption label moves the borderless form.
		If Button = 1 Then
			ReleaseCapture()
			H = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
		End If
	End Sub

    Private Sub txtDepthTareTolerance_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDepthTareTolerance.TextChanged
        Dim Peak2PeakVolts As Single

        If Not IsInitializing Then
            ' The band is percent of sensor range divided by comparator gain, times 1000. For
            ' example, 10% of range 5 at gain 1 gives 10/100*5/1*1000 = 500, shown as +-500.0 nm
            ' for UMIS or +-500.000 nm otherwise. The label keeps its old text when the depth
            ' channel gain is zero.
            Peak2PeakVolts = Val(txtDepthTareTolerance.Text) / 100 * 2 * Setup.IORefVolts
            If Setup.SoftwareApplication = "UMIS" Then
                If DepthSensor.ChannelAmpGain <> 0 Then
                    lblDepthToleranceBand.Text = VB6.Format(Val(txtDepthTareTolerance.Text) / 100 * DepthSensor.SensorRange / Actuator.ComparatorGain * 1000, "+-##0.0 nm")
                End If
            Else
                If DepthSensor.ChannelAmpGain <> 0 Then
                    lblDepthToleranceBand.Text = VB6.Format(Val(txtDepthTareTolerance.Text) / 100 * DepthSensor.SensorRange / Actuator.ComparatorGain * 1000, "+-##0.000 nm")
                End If
            End If
        End If

	End Sub

	Private Sub txtForceCalFactorB_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtForceCalFactorB.TextChanged
		Dim tmpVolts As Single
		Dim tmpV As Single
		tmpV = Actuator.DACRefAdjustmentFactor
		' The voltage is DataToVolts of full scale (range times the B channel multiplier) scaled
		' by the DAC reference adjustment factor. The force part is range times calibration factor
		' times multiplier; for example 100, 1.2 and 2 give 240.0 mN, appended directly after the
		' volts text.
		tmpVolts = tmpV * DataToVolts(Val(txtForceRange.Text) * Val(txtForceChannelRangeMultiplierB.Text), Val(txtForceCalFactorB.Text), - 10, Val(txtForceRange.Text) * Val(txtForceChannelRangeMultiplierB.Text))
		lblmaxForce.Text = VB6.Format(tmpVolts, "#0.00 V") & VB6.Format(Val(txtForceRange.Text) * Val(txtForceCalFactorB.Text) * Val(txtForceChannelRangeMultiplierB.Text), "###0.0 mN")
	End Sub

	Private Sub txtForceRange_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtForceRange.TextChanged
		Dim tmpDepth As Single
		Dim tmpForce As Single

        tmpDepth = 0
        tmpForce = 0


        If Not IsInitializing Then
            If ForceSensor.ChannelAmpGain <> 0 Then
                ' The window in volts is first made a fraction of the peak-to-peak span
                ' 2*IORefVolts, then scaled by range, control method adjustment and comparator
                ' gain. For example, window 1 with reference 10, range 100, adjustment 1 and gain
                ' 1 gives 0.05*100*1000 = 5000, which is above 1000 and so shows as +-5.00 mN.
                tmpForce = ForceSensor.ControlMethodAdjustment * (Val(txtSensorComparatorWindow.Text) / (2 * Setup.IORefVolts)) * Val(txtForceRange.Text) / Actuator.ComparatorGain * 1000
                If tmpForce > 1000 Then
                    lblComparatorWindow.Text = VB6.Format(tmpForce / 1000, "+-##0.00") & " mN"
                Else
                    lblComparatorWindow.Text = VB6.Format(tmpForce, "+-#0.000") & " uN"
                End If
            End If

            If DepthSensor.ChannelAmpGain <> 0 Then
                ' Depth uses the depth range box, not the force range, with the same window
                ' fraction.
                tmpDepth = DepthSensor.ControlMethodAdjustment * (Val(txtSensorComparatorWindow.Text) / (2 * Setup.IORefVolts)) * Val(txtDepthRange.Text) / Actuator.ComparatorGain * 1000
                ' Depth is appended to the force text, so force must be written first. With a zero
                ' force gain the depth text stands alone.
                lblComparatorWindow.Text = If(ForceSensor.ChannelAmpGain <> 0, lblComparatorWindow.Text & " ", "") & VB6.Format(tmpDepth, "+-#0.000") & " nm"
            End If
        End If

	End Sub

    Private Sub txtForceTareTolerance_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtForceTareTolerance.TextChanged
        Dim Peak2PeakVolts As Single


        If Not IsInitializing Then
            Peak2PeakVolts = Val(txtForceTareTolerance.Text) / 100 * 2 * Setup.IORefVolts
            If Setup.SoftwareApplication = "UMIS" Then
                If ForceSensor.ChannelAmpGain <> 0 Then
                    ' For UMIS the force band is always shown in uN. Other applications switch to
                    ' mN above 1000 uN by leaving out the *1000.
                    lblForceToleranceBand.Text = VB6.Format(Val(txtForceTareTolerance.Text) / 100 * ForceSensor.SensorRange / Actuator.ComparatorGain * 1000, "+-##0.0 uN")
                End If
            Else
                If ForceSensor.ChannelAmpGain <> 0 Then
                    ' For example, 10% of range 500 at gain 1 gives 50000 uN, so the label shows
                    ' 10/100*500/1 = +-50.0 mN.
                    If Val(txtForceTareTolerance.Text) / 100 * ForceSensor.SensorRange / Actuator.ComparatorGain * 1000 > 1000 Then
                        lblForceToleranceBand.Text = VB6.Format(Val(txtForceTareTolerance.Text) / 100 * ForceSensor.SensorRange / Actuator.ComparatorGain, "+-###0.0 mN")
                    Else
                        lblForceToleranceBand.Text = VB6.Format(Val(txtForceTareTolerance.Text) / 100 * ForceSensor.SensorRange / Actuator.ComparatorGain * 1000, "+-##0.0 uN")
                    End If
                End If
            End If
        End If
	End Sub

	Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
		Dim ChosenFile As String
		Dim CurrentPath As String

		CurrentPath = CurDir

		Dim dialogTitle As String
		dialogTitle = ""

		' An empty return from the file dialog means nothing was chosen, and no wave file is
		' written.
		ChosenFile = OpenDiskFile("Wave file (*.wve)|*.wve", dialogTitle, "", False)

		If ChosenFile <> "" Then
			' The pattern type is fixed as Random. The frequency limits come from the two text
			' boxes and the resolution from the current test settings.
			CreateWavePatternFile("Random", Val(txtOscillateMaxFrequency.Text), Val(txtOscillateMinFrequency.Text), Test.OscillateResolution, ChosenFile)
		End If
	End Sub

    Private Sub txtSensorComparatorWindow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSensorComparatorWindow.TextChanged
        Dim tmpDepth As Single
        Dim tmpForce As Single

        tmpDepth = 0
        tmpForce = 0


        If Not IsInitializing Then
            If ForceSensor.ChannelAmpGain <> 0 Then
                ' Unlike the force range handler, this one always shows force in uN.
                tmpForce = ForceSensor.ControlMethodAdjustment * (Val(txtSensorComparatorWindow.Text) / (2 * Setup.IORefVolts)) * Val(txtForceRange.Text) / Actuator.ComparatorGain * 1000
                lblComparatorWindow.Text = VB6.Format(tmpForce, "+-#0.000") & " uN"
            End If

            If DepthSensor.ChannelAmpGain <> 0 Then
                tmpDepth = DepthSensor.ControlMethodAdjustment * (Val(txtSensorComparatorWindow.Text) / (2 * Setup.IORefVolts)) * Val(txtDepthRange.Text) / Actuator.ComparatorGain * 1000
                lblComparatorWindow.Text = If(ForceSensor.ChannelAmpGain <> 0, lblComparatorWindow.Text & " ", "") & VB6.Format(tmpDepth, "+-#0.000") & " nm"
            End If
        End If
    End Sub

    Private Sub txtDefaultBatchDelay_TypeValidationCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TypeValidationEventArgs) Handles txtDefaultBatchDelay.TypeValidationCompleted
        If Not e.IsValidInput Then
            ' Show a ToolTip when the passed value is not valid.
            ToolTip1.Show("Invalid time. Please change the value.", txtDefaultBatchDelay, 5000)
            ' Setting Cancel keeps focus in the masked box until a valid time is entered.
            e.Cancel = True
        End If
    End Sub

    Private Sub txtDefaultBatchDelay_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles txtDefaultBatchDelay.MaskInputRejected
        ' This tooltip lasts two seconds; the invalid-value tooltip lasts five, and either is
        ' cleared by the next key press.
        ToolTip1.Show("Enter hours:mins:secs", txtDefaultBatchDelay, 2000)
    End Sub

    Private Sub txtDefaultBatchDelay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultBatchDelay.KeyDown
        'The user is pressing a key - we can hide the ToolTip.
        ToolTip1.Hide(txtDefaultBatchDelay)
    End Sub

    Private Sub cmdUserReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUserReport.Click

        Dim strSecurityCode As String = "Password required"
        ' The reports run only when the entered text matches the fixed code exactly; any other
        ' entry, including cancelling the box, does nothing.
        strSecurityCode = InputBox("Enter password ", "User report ")
        If strSecurityCode = "REPORT_PASSWORD_PLACEHOLDER" Then
            ' Each checked option runs its own report. Each one overwrites State.TestTempFile, so
            ' the message below names the file of the last report run.
            If optAll.Checked = True Then UserReport("All")
            If optSupported.Checked = True Then UserReport("Supported")
            If optUnsupported.Checked = True Then UserReport("Unsupported")
            If optExpired.Checked = True Then UserReport("Invalid")

            ' If no option is checked, no report runs, and the value left in State.TestTempFile
            ' from earlier decides which message appears.
            If State.TestTempFile <> "" Then
                If chkPrinter.Checked = True Then
                    PrintDiskFile(State.TestTempFile)
                    DisplayMessage("Report file sent to printer. " & vbNewLine & State.TestTempFile, 0, "Report")
                Else
                    DisplayMessage("Report saved as file: " & State.TestTempFile, 0, "Report")
                End If
            Else
                DisplayMessage("No report generated. ", 0, "Report")
            End If
        End If
    End Sub

    Public Sub UserReport(ByVal ReportMode As String)
        On Error GoTo localErr

        Dim I As Integer
        Dim isValidUser As Boolean
        Dim UsersList As String
        Dim FileHandle2 As IO.StreamWriter

        ' Rows of garrCustomers run over its second dimension. Row 0 holds the column headings and
        ' columns 0 to 10 are written for every row; column 4 is compared with today's date and
        ' column 5 is read as a Boolean flag.
        gblProcessCancelled = False
        isValidUser = False
        UsersList = ""

        'Write to local file
        Select Case ReportMode
            Case "All"
                ' The file names are relative, so reports land in the current directory. An
                ' unknown mode leaves the previous file name in place, and that file is then
                ' overwritten.
                State.TestTempFile = "AllUsers.tmp"
            Case "Supported"
                State.TestTempFile = "SupportedUsers.tmp"
            Case "Unsupported"
                State.TestTempFile = "UnsupportedUsers.tmp"
            Case "Invalid"
                State.TestTempFile = "InvalidUsers.tmp"
        End Select

        ' Passing False overwrites any earlier report with the same name instead of appending to
        ' it.
        FileHandle2 = My.Computer.FileSystem.OpenTextFileWriter(State.TestTempFile, False)
        FileHandle2.WriteLine("=================================")
        FileHandle2.WriteLine(Setup.SoftwareApplication & vbTab & "User Report: " & ReportMode)
        FileHandle2.WriteLine("=================================")
        FileHandle2.WriteLine(garrCustomers(0, 0) & "," & garrCustomers(1, 0) & "," & garrCustomers(2, 0) & "," & garrCustomers(3, 0) & "," & _
                      garrCustomers(4, 0) & "," & garrCustomers(5, 0) & "," & garrCustomers(6, 0) & "," & garrCustomers(7, 0) & "," & _
                      garrCustomers(8, 0) & "," & garrCustomers(9, 0) & "," & garrCustomers(10, 0))

        ' A row is listed as Supported when its flag is true and today is on or before its column
        ' 4 date. It is Unsupported when the flag is true and that date has passed, Invalid when
        ' the flag is false, and All lists every row.
        For I = 1 To UBound(garrCustomers, 2)

            isValidUser = False

            Select Case ReportMode
                Case "All"
                    isValidUser = True
                Case "Supported"
                    If CBool(garrCustomers(5, I)) Then
                        If Today <= garrCustomers(4, I) Then
                            isValidUser = True
                        End If
                    End If
                Case "Unsupported"
                    If CBool(garrCustomers(5, I)) Then
                        If Today > garrCustomers(4, I) Then
                            isValidUser = True
                        End If
                    End If
                Case "Invalid"
                    If Not CBool(garrCustomers(5, I)) Then
                        isValidUser = True
                    End If
            End Select

            If isValidUser = True Then
                FileHandle2.WriteLine(garrCustomers(0, I) & "," & garrCustomers(1, I) & "," & garrCustomers(2, I) & "," & garrCustomers(3, I) & "," & _
                              garrCustomers(4, I) & "," & garrCustomers(5, I) & "," & garrCustomers(6, I) & "," & garrCustomers(7, I) & "," & _
                              garrCustomers(8, I) & "," & garrCustomers(9, I) & "," & garrCustomers(10, I))

                ' Non-empty column 10 values of the listed rows are gathered into one
                ' semicolon-separated line written after the table, each with a trailing
                ' semicolon.
                If garrCustomers(10, I) <> "" Then UsersList = UsersList & CStr(garrCustomers(10, I)) & ";"
            End If
        Next

        FileHandle2.WriteLine(UsersList)
        FileHandle2.Close()

        FileHandle2 = Nothing
        Exit Sub

localErr:
        ' Errors follow the same ProcessError rule as saving: a return of 5 skips the failing
        ' line, and anything else retries it.
        If ProcessError(Err.Number, Err.Description, Err.Source, "printing results") = 5 Then
            Resume Next
        End If
        Resume
    End Sub

	Private Sub txtHarmonics_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOscillateMaxFrequency.TextChanged
		' The label shows how many multiples of the stored minimum frequency fit under the typed
		' maximum. For example, a maximum of 100 with a minimum of 10 shows "#data 10.0 @10.0 Hz".
		' The minimum comes from the test settings, not from the minimum frequency box.
		lblFmax.Text = "#data " & VB6.Format(Val(txtOscillateMaxFrequency.Text) / Test.OscillateMinFrequency, "##0.0") & " @" & VB6.Format(Test.OscillateMinFrequency, "##0.0 Hz")
	End Sub


    Private Sub cmbActuatorType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbActuatorType.SelectedIndexChanged
        If Not IsInitializing Then
            ' Only the two listed actuator types preset the stroke and driver voltage range. Any
            ' other selection leaves both boxes as they are, for manual entry.
            Select Case cmbActuatorType.Text

                Case "P290"

                    txtActuatorStroke.Text = 900
                    txtActuatorDriverVoltageRange.Text = 9.5

                Case "FPA0500"
                    txtActuatorStroke.Text = 150
                    txtActuatorDriverVoltageRange.Text = 9.5
                Case Else
            End Select
        End If
    End Sub

End Class
