''' <summary>
''' Instrument setup (frmSetup), opened from the main menu's Setup button as the program does.
''' </summary>
Public Class SetupTests

    ''' <summary>
    ''' The My.Forms default instance creates the form on first use and returns that same instance
    ''' afterwards, so each test drives the same main menu.
    ''' </summary>
    Private Shared ReadOnly Property Menu As frmMainMenu
        Get
            Return Global.IBIS2.My.MyProject.Forms.frmMainMenu
        End Get
    End Property

    ''' <summary>Clicks a button or check box as the user does (the control's own OnClick).</summary>
    Private Shared Sub Press(ByVal Control As Control)
        ' A check box has no PerformClick, and Button.PerformClick does nothing while the button
        ' cannot be selected. Invoking the protected OnClick works for both, and for a check box
        ' with AutoCheck it also flips Checked.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Control, {EventArgs.Empty})
    End Sub

    ''' <summary>Presses the main menu's Setup button and returns the setup form it shows.</summary>
    Private Shared Function OpenSetup() As frmSetup
        ' Goes through the main menu, so any access check and the menu's own changes run as they
        ' do for a user.
        Press(Menu.cmdSetup)
        ' The default instance the Setup button is expected to have shown; when access is refused
        ' it exists but stays hidden.
        Return Global.IBIS2.My.MyProject.Forms.frmSetup
    End Function

    ''' <summary>Closes the form if still open and stops what its closing starts (timer, controller).</summary>
    Private Shared Sub Finish(ByVal Form As frmSetup)
        ' A form that is already closed or disposed is skipped, because Close on a disposed form
        ' throws. That lets a test call this both in its body and in Finally.
        If Form IsNot Nothing AndAlso Not Form.IsDisposed AndAlso Form.Visible Then Form.Close()
        ' Closing setup turns the timer back on and shows frmInstrument, as the cancel test
        ' checks; both are turned off again so they do not carry into later tests.
        Menu.tmrInstrument.Enabled = False
        Global.IBIS2.My.MyProject.Forms.frmInstrument.Visible = False
    End Sub

    <Fact>
    Public Sub StartGivesAdminForTheShippedIniAndSetupOpensForAdminOnly()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       Try
                           ' The shipped Ibis.ini leaves the security level blank: the reader makes it
                           ' "(None)", which the start takes as Admin (before its registration refusal).
                           State.SoftwareSecurityAccess = ""
                           ' The response the start returns is not needed here; only the state it
                           ' leaves behind is checked.
                           Menu.SetupMainProgram()
                           Assert.Equal("(None)", Setup.SecurityLevel)
                           Assert.Equal("Admin", State.SoftwareSecurityAccess)

                           ' Turned on beforehand so the test can see that opening setup turns it
                           ' off.
                           Menu.tmrInstrument.Enabled = True
                           Form = OpenSetup()
                           Assert.True(Form.Visible)
                           ' The Setup button stays disabled while the form is open; cancelling
                           ' enables it again.
                           Assert.False(Menu.cmdSetup.Enabled)
                           Assert.False(Menu.tmrInstrument.Enabled)
                           Assert.Equal("Simulation", Form.txtInstrumentOwner.Text)
                           ' The shipped values are shown formatted: the force range to one
                           ' decimal, the ADC range to three.
                           Assert.Equal("50.0", Form.txtForceRange.Text)
                           Assert.Equal("1.000", Form.txtADCRange.Text)
                           Assert.Equal("NI6221", Form.cmbADCCard.Text)
                           Assert.Equal("FPA0500", Form.cmbActuatorType.Text)
                           Assert.Equal("500.0", Form.txtActuatorStroke.Text)
                           Assert.False(Form.chkSecurity.Checked)
                           Assert.Equal("STP", Form.cmbStage_0.Text)
                           Assert.Equal("1.25", Form.txtStepSize_0.Text)
                           ' Opens on the instrument page; the user-report panel is for one account only.
                           Assert.True(Form.fraInstrument.Visible)
                           Assert.False(Form.fraMotion.Visible)
                           ' The button of the page already shown is disabled.
                           Assert.False(Form.cmdInstrument.Enabled)
                           Press(Form.cmdOther)
                           ' The panel stays hidden because the current user details are not the
                           ' one account the user-report test sets.
                           Assert.False(Form.fraUserReports.Visible)
                           ' Closed here, before the refused attempt below, so that frmSetup is
                           ' not already visible when the refusal is checked.
                           Finish(Form)

                           ' Any level other than Admin must be refused.
                           State.SoftwareSecurityAccess = "USER"
                           ' Cleared so that the refusal is the only message.
                           Messages.Clear()
                           Press(Menu.cmdSetup)
                           Assert.Equal({"Warning, only Administrator has access to setup."}, Messages.ToArray())
                           ' When access is refused, the form is never shown.
                           Assert.False(Global.IBIS2.My.MyProject.Forms.frmSetup.Visible)
                       Finally
                           ' Harmless after the earlier Finish, because an already closed form is
                           ' skipped.
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditedSettingsThatAreReadBackAtTheNextStart()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       Try
                           Form = OpenSetup()
                           ' Recorded so the test can show that saving leaves this calibration
                           ' factor alone.
                           Dim CalFactorB As Single = AISensor.RangeCalFactor_B
                           Form.txtInstrumentOwner.Text = "Lab 7"
                           Form.txtForceRange.Text = "75"
                           Form.txtADCRange.Text = "5"
                           ' The shipped security box is unchecked, so one press checks it, which
                           ' saves the level as Admin.
                           Press(Form.chkSecurity)
                           Form.cmbStagePosition.Text = "Scope"
                           ' Choosing NI fills that controller's defaults, RPM 150 among them.
                           ' Only Kp is overwritten below, so the RPM read back is the default.
                           Form.cmbStage_1.Text = "NI"
                           Form.txtKp_1.Text = "190"
                           ' Save writes Ibis.ini and Motion.ini and hides the form.
                           Press(Form.cmdSave)
                           Assert.False(Form.Visible)
                           Assert.Equal(CalFactorB, AISensor.RangeCalFactor_B)

                           ' The next start: defaults, then Ibis.ini and Motion.ini.
                           InitialiseSoftwareInterface()
                           State.TestINIFile = AppFolder & "Ibis.ini"
                           ' The parameters are read back in the start's order, after the defaults
                           ' are reset, so each asserted value must have come from the saved
                           ' files.
                           ReadInstrumentParameters(State.TestINIFile, False)
                           ReadMotionParameters(AppFolder & "Motion.ini", False)
                           Assert.Equal("Lab 7", Setup.InstrumentOwner)
                           Assert.Equal(75.0!, ForceSensor.SensorRange)
                           Assert.Equal(5.0!, AISensor.SensorRange)
                           Assert.Equal("Admin", Setup.SecurityLevel)
                           Assert.Equal("Scope", Setup.StageLocation)
                           Assert.Equal("NI", AxisParameters(1).StageController)
                           Assert.Equal(190.0!, AxisParameters(1).kp)
                           Assert.Equal(150.0!, AxisParameters(1).RPM)
                           ' Axis 0 was not touched, so it keeps its shipped STP controller.
                           Assert.Equal("STP", AxisParameters(0).StageController)

                           Form = OpenSetup()
                           Assert.Equal("Lab 7", Form.txtInstrumentOwner.Text)
                           ' Values read back are shown in the form's formats: 75 becomes "75.0"
                           ' and 5 becomes "5.000", while Kp is shown as typed.
                           Assert.Equal("75.0", Form.txtForceRange.Text)
                           Assert.Equal("5.000", Form.txtADCRange.Text)
                           Assert.True(Form.chkSecurity.Checked)
                           Assert.Equal("Scope", Form.cmbStagePosition.Text)
                           Assert.Equal("NI", Form.cmbStage_1.Text)
                           Assert.Equal("190", Form.txtKp_1.Text)
                       Finally
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub SaveWithHardwareFittedInitialisesTheDaqCardButNotWhileInContact()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       ' The state this test changes is saved here and restored in Finally, so
                       ' later tests start as before.
                       Dim Position As String = State.IndenterPosition
                       Dim StageError As Boolean = State.StageError
                       Dim DiagnosticsEnabled As Boolean = Menu.cmdDiagnostics.Enabled
                       ' The file's text before the test, to prove the refused save wrote nothing.
                       Dim Shipped As String = File.ReadAllText(AppFolder & "Ibis.ini")
                       Try
                           Setup.InstrumentHardwareFitted = True
                           ' With hardware fitted, "Surface" counts as the indenter still touching
                           ' the specimen, so saving is refused.
                           State.IndenterPosition = "Surface"
                           Form = OpenSetup()
                           Form.cmbADCCard.Text = "NI6221"
                           Press(Form.cmdSave)
                           Assert.Equal({"Indenter is still in contact with specimen."}, Messages.ToArray())
                           Assert.True(Form.Visible)
                           ' On refusal the form stays open and Ibis.ini is byte for byte the
                           ' same.
                           Assert.Equal(Shipped, File.ReadAllText(AppFolder & "Ibis.ini"))

                           ' A position away from the surface lets the save go through.
                           State.IndenterPosition = "WorkingD"
                           ' Cleared so the I/O and hardware results found below come only from
                           ' this save.
                           Menu.txtActivityLog.Text = ""
                           Press(Form.cmdSave)
                           Assert.False(Form.Visible)
                           Assert.True(Setup.InstrumentHardwareFitted)
                           ' The save itself initialised the I/O card, which is why Finally closes
                           ' the hardware.
                           Assert.True(Setup.IOIsInitialised)
                           Assert.True(Menu.cmdDiagnostics.Enabled)
                           Assert.Contains("I/O passed.", Menu.txtActivityLog.Text)
                           Assert.Contains("Hardware passed.", Menu.txtActivityLog.Text)
                           ' The rewritten file must hold the chosen card and the hardware flag.
                           ReadInstrumentParameters(State.TestINIFile, False)
                           Assert.Equal("NI6221", Setup.IOBrand)
                           Assert.True(Setup.InstrumentHardwareFitted)
                       Finally
                           Finish(Form)
                           ' The hardware is closed only when it was opened, so a test that failed
                           ' before initialising does not try to close it.
                           If Setup.IOIsInitialised Then CloseHardware()
                           State.IndenterPosition = Position
                           State.StageError = StageError
                           Menu.cmdDiagnostics.Enabled = DiagnosticsEnabled
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAControllerFillsItsDefaultsAndEnablesOnlyItsBoxes()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       Try
                           Form = OpenSetup()
                           ' Axis 0 stays STP (stepper), so each other axis shows its own controller's boxes.
                           Form.cmbStage_1.Text = "NI"
                           Assert.Equal("Y", Form.lblaxis_1.Text)
                           Assert.Equal({"180", "80", "210", "150", "0"}, {Form.txtKp_1.Text, Form.txtKi_1.Text, Form.txtKd_1.Text, Form.txtRPM_1.Text, Form.txtKp2_1.Text})
                           Assert.True(Form.txtKp_1.Enabled And Form.txtTd_1.Enabled And Form.txtRPM_1.Enabled)
                           Assert.False(Form.txtKp2_1.Enabled Or Form.txtStepWait_1.Enabled Or Form.txtStepSize_1.Enabled)

                           ' FLEX-S on axis 2 labels it Z and also enables Kp2 and backlash, but
                           ' not the stepper wait.
                           Form.cmbStage_2.Text = "FLEX-S"
                           Assert.Equal("Z", Form.lblaxis_2.Text)
                           Assert.Equal({"35", "200"}, {Form.txtKp_2.Text, Form.txtRPM_2.Text})
                           Assert.True(Form.txtKp_2.Enabled And Form.txtKp2_2.Enabled And Form.txtBacklash_2.Enabled)
                           Assert.False(Form.txtStepWait_2.Enabled)

                           ' The stepper on the fourth axis alone takes a step size.
                           Form.cmbStage_3.Text = "STP"
                           ' Only the stepper's wait, step size and backlash are editable here;
                           ' its gain and RPM boxes are disabled.
                           Assert.Equal("T", Form.lblaxis_3.Text)
                           Assert.Equal({"0", "0.002", "5"}, {Form.txtKp_3.Text, Form.txtStepWait_3.Text, Form.txtBacklash_3.Text})
                           ' The expected text is the same CStr of the same calculation, so the
                           ' formatting must match exactly as well as the value.
                           Assert.Equal(CStr(CalculateStepSize(1000, 48, 16.666666, 1)), Form.txtStepSize_3.Text)
                           Assert.True(Form.txtStepWait_3.Enabled And Form.txtStepSize_3.Enabled And Form.txtBacklash_3.Enabled)
                           Assert.False(Form.txtKp_3.Enabled Or Form.txtRPM_3.Enabled)

                           ' FLEX-N on the first axis drives Z, and its gains are editable as on the other axes.
                           Form.cmbStage_0.Text = "FLEX-N"
                           ' FLEX-N fills Kp 41 and also labels its axis Z, even on the first
                           ' axis.
                           Assert.Equal({"Z", "41"}, {Form.lblaxis_0.Text, Form.txtKp_0.Text})
                           Assert.True(Form.txtKp_0.Enabled And Form.txtTd_0.Enabled And Form.txtRPM_0.Enabled)
                           Assert.False(Form.txtKp2_0.Enabled Or Form.txtStepSize_0.Enabled)

                           ' No controller: nothing to edit on the axis.
                           Form.cmbStage_0.Text = "(None)"
                           ' The combo box writes AxisParameters at once, before any save.
                           Assert.Equal("(None)", AxisParameters(0).StageController)
                           Assert.False(Form.txtBacklash_0.Enabled Or Form.txtStepWait_0.Enabled Or Form.txtKp_0.Enabled)
                       Finally
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub PageButtonsDerivedLabelsPresetsAndSecurityBox()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       Try
                           Form = OpenSetup()
                           ' Both arrays use the same order, so one index pairs each button with
                           ' its page.
                           Dim Buttons() As Button = {Form.cmdInstrument, Form.cmdIO, Form.cmdMotion, Form.cmdOther}
                           Dim Pages() As GroupBox = {Form.fraInstrument, Form.fraIO, Form.fraMotion, Form.fraOther}
                           ' Going from 3 down to 0 starts on a page other than the one the form
                           ' opens on and ends back on the instrument page.
                           For Page = 3 To 0 Step -1
                               Press(Buttons(Page))
                               For Other = 0 To 3
                                   ' Exactly one page is visible, and only its own button is
                                   ' disabled.
                                   Assert.Equal(Other = Page, Pages(Other).Visible)
                                   Assert.Equal(Other <> Page, Buttons(Other).Enabled)
                               Next
                           Next

                           ' 2 % of the 50 mN range over the comparator gain of 100.
                           Form.txtForceTareTolerance.Text = "2"
                           Assert.Equal("+-10.0 uN", Form.lblForceToleranceBand.Text)
                           Form.txtForceTareTolerance.Text = "400"
                           ' 400 % of the 50 mN range is 200 mN; over the gain of 100 that gives 2
                           ' mN, shown in mN rather than uN.
                           Assert.Equal("+-2.0 mN", Form.lblForceToleranceBand.Text)
                           Form.txtDepthTareTolerance.Text = "5"
                           ' The depth band follows the same pattern: 5 gives 10.000 nm.
                           Assert.Equal("+-10.000 nm", Form.lblDepthToleranceBand.Text)
                           ' 1 V of the 20 V span of the 50 mN and 20 um ranges over the gain of 100 (depth adjusted by 5).
                           Form.txtSensorComparatorWindow.Text = "1"
                           ' 1 V of 20 V is 5 %. That is 2.5 mN of force over 100, so 25 uN, and 1
                           ' um of depth over 100, so 10 nm, times 5 gives 50 nm.
                           Assert.Equal("+-25.000 uN +-50.000 nm", Form.lblComparatorWindow.Text)
                           Form.txtForceCalFactorB.Text = "2"
                           ' The maximum force label follows calibration factor B.
                           Assert.EndsWith("1000.0 mN", Form.lblmaxForce.Text)
                           ' A new force range shows the same window, depth adjusted by 5 too.
                           Form.txtForceRange.Text = "100"
                           ' 5 % of 100 mN is 5 mN, over 100 that is 50 uN; the depth part does
                           ' not depend on the force range.
                           Assert.Equal("+-50.000 uN +-50.000 nm", Form.lblComparatorWindow.Text)

                           Form.cmbActuatorType.Text = "P290"
                           ' Choosing a type fills its preset stroke and driver voltage.
                           Assert.Equal({"900", "9.5"}, {Form.txtActuatorStroke.Text, Form.txtActuatorDriverVoltageRange.Text})
                           Form.cmbActuatorType.Text = "FPA0500"
                           ' Returning to FPA0500 gives the preset 150, not the shipped 500, so
                           ' the preset replaces the stored stroke.
                           Assert.Equal({"150", "9.5"}, {Form.txtActuatorStroke.Text, Form.txtActuatorDriverVoltageRange.Text})

                           ' Each press maps straight to Setup.SecurityLevel: checked is Admin and
                           ' unchecked is "(None)".
                           Press(Form.chkSecurity)
                           Assert.Equal("Admin", Setup.SecurityLevel)
                           Press(Form.chkSecurity)
                           Assert.Equal("(None)", Setup.SecurityLevel)
                       Finally
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub PrintSendsTheSetupFileToThePrintDialog()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       Try
                           Form = OpenSetup()
                           Form.cmdPrint.PerformClick()
                           ' Printing passes the main menu's PrintDocument1 to its print dialog,
                           ' with the document named after the setup file.
                           Assert.Same(Menu.PrintDocument1, Menu.DlgPrintDialog.Document)
                           Assert.EndsWith("ibis.ini", Menu.PrintDocument1.DocumentName)
                           Assert.NotEmpty(Printer.Pages)
                           ' A second print from the same window.
                           Printer.Pages.Clear()
                           ' A second print must also produce pages, so the first job leaves the
                           ' document ready to be used again.
                           Form.cmdPrint.PerformClick()
                           Assert.NotEmpty(Printer.Pages)
                       Finally
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub CustomersFileGoesIntoTheActivityLog()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       Dim People As String = AppFolder & "People.txt"
                       Try
                           ' Two customer lines in People.txt in the program folder.
                           File.WriteAllLines(People, {"2K0B4 Example Lab", "26F01 Other Lab"})
                           Form = OpenSetup()
                           Menu.txtActivityLog.Text = ""
                           Press(Form.cmdCustomers)
                           Assert.Contains("2K0B4 Example Lab", Menu.txtActivityLog.Text)
                           Assert.Contains("26F01 Other Lab", Menu.txtActivityLog.Text)
                           ' Every line must appear in the activity log, with no message shown.
                           Assert.Empty(Messages)

                           File.Delete(People)
                           ' With the file gone, the same button reports that it is missing.
                           Press(Form.cmdCustomers)
                           Assert.Equal({"Customers file not found."}, Messages.ToArray())
                       Finally
                           ' Deleted again in case the test stopped early; File.Delete does not
                           ' throw when the file is already absent.
                           File.Delete(People)
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub UserReportIsForOneAccountAndRefusesAWrongPassword()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       Dim Report As String = AppFolder & "AllUsers.tmp"
                       Dim UserDetails As String = Setup.SoftwareUserDetails
                       Try
                           ' Removed first, so the absence checked later is the result of this
                           ' run.
                           File.Delete(Report)
                           ' The one account for which the user-report panel is shown.
                           Setup.SoftwareUserDetails = "selsara_office"
                           Form = OpenSetup()
                           Press(Form.cmdOther)
                           Assert.True(Form.fraUserReports.Visible)
                           ' Cleared so the test can show that a refused report leaves it
                           ' untouched.
                           State.TestTempFile = ""
                           Form.optAll.Checked = True
                           ' The answer the password box takes.
                           Inputs.Enqueue("not the password")
                           Press(Form.cmdUserReport)
                           ' Only the password box was shown, and answered; no message box follows.
                           Assert.Equal({"Enter password "}, Messages.ToArray())
                           ' The one queued answer was used, so the password box appeared once.
                           Assert.Empty(Inputs)
                           Assert.False(File.Exists(Report))
                           Assert.Equal("", State.TestTempFile)
                       Finally
                           ' Restored so later tests see the user details they started with.
                           Setup.SoftwareUserDetails = UserDetails
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub CreateWritesTheWaveFileWhereChosen()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       ' A GUID-named folder, so runs never share files.
                       Dim Folder As String = Path.Combine(Path.GetTempPath(), "SetupWave" & Guid.NewGuid().ToString("N"))
                       Dim Wave As String = Path.Combine(Folder, "pattern.wve")
                       Try
                           Directory.CreateDirectory(Folder)
                           Form = OpenSetup()
                           ' Cancelled: nothing is written.
                           Press(Form.cmdCreate)
                           ' No file name was queued, so the dialog counts as cancelled.
                           Assert.False(File.Exists(Wave))
                           Assert.Empty(Messages)

                           Form.txtOscillateMaxFrequency.Text = "16"
                           Form.txtOscillateMinFrequency.Text = "2"
                           ' A new file name, as a new wave file takes. A dialog that refused it would
                           ' wait on its own message box: that is closed, so the test fails, not hangs.
                           Dim Refusal As New System.Windows.Forms.Timer With {.Interval = 500, .Enabled = True}
                           ' A Windows Forms timer ticks on the UI thread even inside a modal
                           ' dialog's loop. Every 500 ms it closes any open form of type
                           ' MessageBoxForm, so a refusal box ends the wait instead of blocking
                           ' the test.
                           AddHandler Refusal.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(Box) Box.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(Box) Box.Close())
                           Files.Enqueue(Wave)
                           Press(Form.cmdCreate)
                           ' Disposed straight after the create, so it cannot close boxes that
                           ' later code expects.
                           Refusal.Dispose()
                           Dim Lines() As String = File.ReadAllLines(Wave)
                           ' 16 / 2 harmonics, twice as many samples, scaled to a peak of 32767.
                           Assert.Equal("WP;Random;8", Lines(0))
                           ' One header line and 16 samples: 16 / 2 gives 8 harmonics, and twice 8
                           ' gives 16 samples.
                           Assert.Equal(17, Lines.Length)
                           Dim Peak As Integer = 0
                           For Line = 1 To 16
                               ' The largest absolute sample must be exactly 32767, the peak the
                               ' samples are scaled to.
                               Peak = Math.Max(Peak, Math.Abs(CInt(Lines(Line))))
                           Next
                           Assert.Equal(32767, Peak)
                           Assert.Empty(Messages)
                       Finally
                           Finish(Form)
                           ' Recursive, so the wave file goes with its folder.
                           Directory.Delete(Folder, True)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClosingReenablesSetupAndTheTimerWithoutSaving()
        Behind.Run(Sub()
                       Dim Form As frmSetup = Nothing
                       ' The file's text before the test, to prove cancelling wrote nothing.
                       Dim Shipped As String = File.ReadAllText(AppFolder & "Ibis.ini")
                       Try
                           Form = OpenSetup()
                           Form.txtInstrumentOwner.Text = "Not saved"
                           ' Cancel hides the form, enables Setup and the timer again and shows
                           ' frmInstrument, but keeps neither the typed owner nor any change to
                           ' Ibis.ini.
                           Press(Form.cmdCancel)
                           Assert.False(Form.Visible)
                           Assert.True(Menu.cmdSetup.Enabled)
                           Assert.True(Menu.tmrInstrument.Enabled)
                           Assert.True(Global.IBIS2.My.MyProject.Forms.frmInstrument.Visible)
                           Assert.Equal("Simulation", Setup.InstrumentOwner)
                           Assert.Equal(Shipped, File.ReadAllText(AppFolder & "Ibis.ini"))
                       Finally
                           Finish(Form)
                       End Try
                   End Sub)
    End Sub
End Class
