Imports System.Linq
Imports System.Diagnostics
Imports System.Reflection

''' <summary>
''' What a user's hand does on the forms of this area (main menu, controller, plot and data).
''' The main menu is never shown in the tests (its Load runs the start, which ends at the
''' registration refusal), so its buttons are pressed by raising their Click, as a click would.
''' The controller is opened as the start opens it.
''' </summary>
Public MustInherit Class MainMenuArea

    ''' <summary>
    ''' Protected members of Control such as OnClick and OnMouseDown are not public, so reflection
    ''' must ask for non-public instance members to find them.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Returns the project's default instance of the main menu; the tests read and press its
    ''' controls without ever showing it.
    ''' </summary>
    Friend Shared Function Menu() As frmMainMenu
        Return Global.IBIS2.My.MyProject.Forms.frmMainMenu
    End Function

    ''' <summary>Shows the controller as the start does, with the instrument timer left off.</summary>
    Friend Shared Function Controller() As frmInstrument
        ' Show runs the controller's own opening code first; the timer is switched off afterwards
        ' so that no tick runs unless a test starts one or calls the tick handler itself.
        Dim Form = Global.IBIS2.My.MyProject.Forms.frmInstrument
        Form.Show()
        InstrumentTimer("Disabled")
        Return Form
    End Function

    ''' <summary>
    ''' Calls the protected Control.OnClick, which raises Click to every handler.
    ''' Button.PerformClick would skip a button that cannot be selected, as on a form never shown.
    ''' </summary>
    Friend Shared Sub Click(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(Target, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The method name is built as "On" plus the event name, so "MouseDown" reaches OnMouseDown;
    ''' the event args carry one click and a zero wheel delta. A misspelt event name leaves
    ''' GetMethod with Nothing, and the Invoke then throws.
    ''' </summary>
    Friend Shared Sub Mouse(ByVal Target As Control, ByVal EventName As String, ByVal Button As MouseButtons, Optional ByVal X As Integer = 0, Optional ByVal Y As Integer = 0)
        GetType(Control).GetMethod("On" & EventName, Hidden).Invoke(Target, {New MouseEventArgs(Button, 1, X, Y, 0)})
    End Sub

    Friend Shared Function NewFolder() As String
        ' The "N" format gives 32 hex digits with no hyphens, so each call makes a new folder; the
        ' trailing "/" lets callers append a file name with &.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "ibis2-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>Runs a job behind the check and leaves the instrument timer off after it.</summary>
    Friend Shared Sub Job(ByVal Work As Action)
        ' The Finally switches the timer off even when Work throws, so a failed test leaves no
        ' ticks running into the next one.
        Behind.Run(Sub()
                       Try
                           Work()
                       Finally
                           InstrumentTimer("Disabled")
                       End Try
                   End Sub)
    End Sub
End Class

Public Class MainMenuTests
    Inherits MainMenuArea

    ''' <summary>A parameter file unlike Default.tst, written by the program itself.</summary>
    Private Shared Function OtherTestFile(ByVal Folder As String, ByVal Name As String) As String
        ' Sets several shared Test fields to values that differ from the defaults and saves them;
        ' Default.tst is then read back, so on return the globals hold the defaults while the file
        ' on disk holds these values.
        Dim FileName As String = Folder & Name
        Test.DetailTitle = "Other test"
        Test.AcquisitionFReference = "Z"
        Test.AcquisitionDReference = "T"
        Test.AcquisitionInitialContactForce = 0.25
        Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB
        Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierA
        Test.OscillateMinFrequency = 0.5
        SaveTestParameters(FileName, False)
        ReadTestParameters(AppFolder & "Default.tst", True)
        Return FileName
    End Function

    <Fact>
    Public Sub OpenReadsTheFileIntoTestCaptionsControllerAndRangeBoxes()
        Job(Sub()
                Dim Instrument = Controller()
                Dim FileName As String = OtherTestFile(NewFolder(), "Other.tst")
                ' The defaults are back in place here, so the "Z" asserted after opening can only
                ' come from reading the file.
                Assert.NotEqual("Z", Test.AcquisitionFReference)
                ' The name queued in Files is the one the Open command takes.
                Files.Enqueue(FileName)
                Click(Menu.cmdOpen)
                Assert.Equal(FileName, State.TestParameterFile)
                Assert.Equal("Other test", Test.DetailTitle)
                Assert.EndsWith("Other.tst", Menu.lblCaption.Text)
                Assert.EndsWith("Other.tst", Instrument.lblCaption.Text)
                Assert.Equal("Z", Instrument.cmbFReference.Text)
                Assert.Equal("T", Instrument.cmbDReference.Text)
                ' The initial contact force of 0.25 appears in the set-force box as the text
                ' "0.25".
                Assert.Equal("0.25", Instrument.txtSetForce.Text)
                ' 0.5! is a Single literal, so it compares with the field's Single value exactly.
                Assert.Equal(0.5!, Test.OscillateMinFrequency)
                ' RangeMultiplierB corresponds to the high box being ticked and RangeMultiplierA
                ' to it being clear.
                Assert.True(Menu.chkForceRangeHigh.Checked)
                Assert.False(Menu.chkDepthRangeHigh.Checked)
                Assert.Equal(ForceSensor.RangeMultiplierB, ForceSensor.PresentRangeSwitch)
                ' Clearing the box puts the force sensor back on its low range, so later tests
                ' start from RangeMultiplierA.
                Menu.chkForceRangeHigh.Checked = False
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenReadsAUmisParFileAsTheTstOfTheSameName()
        Job(Sub()
                Dim Folder As String = NewFolder()
                ' Each line ends in a comma. The asserts below read the first line as the title,
                ' the sixth as the material and the eighth as the indenter, all without the
                ' trailing comma.
                File.WriteAllLines(Folder & "Umis.par", {"UMIS run,", "Project,", "Operator,", ",", "2020-01-02,", "Steel,", "Comment,", "Berkovich,"})
                Files.Enqueue(Folder & "Umis.par")
                Click(Menu.cmdOpen)
                Assert.Equal("UMIS run", Test.DetailTitle)
                Assert.Equal("Steel", Test.DetailMaterial)
                Assert.Equal("Berkovich", Test.IndenterType)
                ' The converted parameters are kept under the same base name with a .tst
                ' extension, in the folder of the .par.
                Assert.Equal(Folder & "Umis.tst", State.TestParameterFile)
                Assert.Contains("File convert to .tst format: " & Folder & "Umis.par", Menu.txtActivityLog.Lines)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheNewFileAndCopiesTheDataFiles()
        Job(Sub()
                Dim Folder As String = NewFolder()
                State.TestParameterFile = OtherTestFile(Folder, "Run.tst")
                ' Each data file starts with a header line of the form "TD;name;columns", followed
                ' by a sample row.
                File.WriteAllText(Folder & "Run.000", "TD;Run.000;x,Force,Depth" & vbCrLf & "A,1,2" & vbCrLf)
                File.WriteAllText(Folder & "Run.001", "TD;Run.001;x,Force,Depth" & vbCrLf & "A,3,4" & vbCrLf)
                Files.Enqueue(Folder & "Copy.tst")
                ' Answers the question about copying the data files; its text counts them, here 2
                ' for Run.000 and Run.001.
                Answers.Enqueue("cmdYes")
                Click(Menu.cmdSave)
                Assert.Contains("Copy 2 data files also ?", Messages)
                Assert.Equal(Folder & "Copy.tst", State.TestParameterFile)
                Assert.True(File.Exists(Folder & "Copy.tst"))
                Assert.EndsWith("Copy.tst", Menu.lblCaption.Text)
                Assert.Contains("A,3,4", File.ReadAllText(Folder & "Copy.001"))
                Assert.Contains("2 data files saved. ", Menu.txtActivityLog.Lines)
                ' The source data files remain, so Save As copies them rather than moving them.
                Assert.True(File.Exists(Folder & "Run.001"))
            End Sub)
    End Sub

    <Fact>
    Public Sub CopyTestDataFileKeepsTheNumbersRenamesTheHeaderAndCopiesSamples()
        Job(Sub()
                Dim Folder As String = NewFolder()
                File.WriteAllText(Folder & "Run.000", "TD;Run.000;x,Force" & vbCrLf & "A,1" & vbCrLf)
                File.WriteAllText(Folder & "Run.002", "TD;Run.002;x,Force" & vbCrLf & "A,5" & vbCrLf)
                File.WriteAllText(Folder & "Run.002_001", "sample")
                ' The data files are found in the current folder, where the file dialogs leave it.
                Directory.SetCurrentDirectory(Folder)
                ' Declined: nothing is copied and the process counts as cancelled.
                Answers.Enqueue("cmdNo")
                ' The last argument makes the call ask first; on No it returns False and sets the
                ' cancelled flag.
                Assert.False(CopyTestDataFile(Folder & "Run.tst", Folder & "New.tst", True))
                Assert.True(gblProcessCancelled)
                Assert.False(File.Exists(Folder & "New.000"))
                ' Numbered files of a longer target series go; its other files stay.
                File.WriteAllText(Folder & "New.003", "old")
                File.WriteAllText(Folder & "New.002_005", "old")
                File.WriteAllText(Folder & "New.AFN", "area")
                ' The source series is Run.000 and Run.002 with no Run.001, and the copy keeps
                ' that gap: New.000 and New.002 appear and New.001 does not.
                Assert.True(CopyTestDataFile(Folder & "Run.tst", Folder & "New.tst", False))
                Assert.True(File.Exists(Folder & "New.000"))
                Assert.False(File.Exists(Folder & "New.001"))
                ' New.003 and New.002_005 have no counterpart in the source series, so they are
                ' removed; New.AFN is not a numbered file and is left alone.
                Assert.False(File.Exists(Folder & "New.003") Or File.Exists(Folder & "New.002_005"))
                Assert.True(File.Exists(Folder & "New.AFN"))
                Dim Copy() As String = File.ReadAllLines(Folder & "New.002")
                ' The copied header "TD;New.002;x,Force" is read as its first comma field
                ' "TD;New.002;x", then as that field's second semicolon field "New.002", so the
                ' header now names the new file.
                Assert.Equal("New.002", ReadRecord(ReadRecord(Copy(0), 1, ","), 2, ";"))
                ' The copied sample row may carry trailing commas, so they are trimmed before the
                ' compare.
                Assert.Equal("A,5", Copy(1).TrimEnd(","c))
                Assert.Equal("sample", File.ReadAllText(Folder & "New.002_001"))
                ' A target of the source's own base name keeps the files it copies from.
                Assert.True(CopyTestDataFile(Folder & "Run.tst", Folder & "Run.par", False))
                Assert.True(File.Exists(Folder & "Run.002") And File.Exists(Folder & "Run.002_001"))
                ' With no data files there is nothing to ask.
                Messages.Clear()
                ' None.tst has no numbered files, so the call returns True even though it was
                ' asked to confirm.
                Assert.True(CopyTestDataFile(Folder & "None.tst", Folder & "Other.tst", True))
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub CloseReadsDefaultTstAgain()
        Job(Sub()
                Dim FileName As String = OtherTestFile(NewFolder(), "Other.tst")
                ' Other.tst is made the current test, so closing it has something to revert from.
                ReadTestParameters(FileName, True)
                Assert.Equal("Z", Test.AcquisitionFReference)
                Click(Menu.cmdCloseTest)
                ' The closed file is remembered as the last file before Default.tst is loaded
                ' again.
                Assert.Equal(FileName, Setup.SoftwareLastFile)
                Assert.EndsWith("Default.tst", State.TestParameterFile)
                Assert.NotEqual("Z", Test.AcquisitionFReference)
                Assert.EndsWith("Default.tst", Menu.lblCaption.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintLaysTheParameterFileOnPages()
        Job(Sub()
                ' Printer.Pages holds each printed page as a bitmap, so the layout can be checked
                ' pixel by pixel.
                Click(Menu.cmdPrint)
                ' Arial 10 gives about 60 lines a page inside the margins: Default.tst's 171 lines
                ' take three pages.
                Assert.Equal(3, Printer.Pages.Count)
                ' Scans columns 100 to 300 of row Y for a dark pixel, one whose red channel is
                ' below 128, where black text on white paper shows as ink.
                Dim Inked As Func(Of Bitmap, Integer, Boolean) = Function(Page, Y)
                                                                      For X As Integer = 100 To 300
                                                                          If Page.GetPixel(X, Y).R < 128 Then Return True
                                                                      Next
                                                                      Return False
                                                                  End Function
                ' Ink appears in rows 100 to 119 but none in rows 0 to 99, so the text starts
                ' below a blank top margin.
                Assert.True(Enumerable.Range(100, 20).Any(Function(Y) Inked(Printer.Pages(0), Y)))
                Assert.False(Enumerable.Range(0, 100).Any(Function(Y) Inked(Printer.Pages(0), Y)))
            End Sub)
    End Sub

    <Fact>
    Public Sub TimerTickShowsReadingsBarsGaugeStagePositionsAndLamps()
        Job(Sub()
                Dim Instrument = Controller()
                ' Both readings are reset so that the values checked later can only have been
                ' written by the tick.
                Menu.lblCurrentForce.Text = "0"
                Menu.lblCurrentDepth.Text = "0"
                ' The simulated force sensor reads what was last set.
                ForceSensor.ValuePresent = 2
                ' Moves the stage to X = 12.345, which the controller shows rounded to two places
                ' as "12.35".
                MoveStage("X", 12.345, 0, False, True, False, True)
                State.StageStatus = "Idle"
                InstrumentTimer("Enabled")
                ' DoEvents pumps messages so the timer can tick on this thread. The loop stops
                ' once X reads "12.35" and no tick is mid-run, or after 5 seconds, so a stalled
                ' tick fails the asserts instead of hanging the test.
                Dim Until As Date = Now.AddSeconds(5)
                Do While (Instrument.lblX.Text <> "12.35" Or State.TimerIsRunning) And Now < Until
                    Application.DoEvents()
                Loop
                InstrumentTimer("Disabled")
                ' The tick ran to its end: TimerIsRunning is cleared only there.
                Assert.False(State.TimerIsRunning)
                ' The force of 2 is formatted as "0.0000" followed by " mN".
                Assert.Equal("2.0000 mN", Menu.lblCurrentForce.Text.Trim())
                Assert.Equal(Format(DepthSensor.ValuePresent, "0.0000") & " um", Menu.lblCurrentDepth.Text.Trim())
                ' 0 V is the middle of the bar.
                Assert.Equal(Menu.lblCurrentForce.Width \ 2, Menu.shpForceBar.Width)
                ' In simulation the stage reads where it was left.
                Assert.Equal("12.35", Instrument.lblX.Text)
                ' A black lamp means no limit switch is set on that side.
                Assert.Equal(Color.Black, Instrument.lblXRight.ForeColor)

                ' While the stage pans (right button held) the tick also runs through.
                Mouse(Instrument.imgStageRight, "MouseDown", MouseButtons.Right)
                ' The flag is set first, so it can only read False afterwards if the tick ran to
                ' its end during the pan.
                State.TimerIsRunning = True
                Menu.tmrInstrument_Tick(Menu.tmrInstrument, EventArgs.Empty)
                Assert.False(State.TimerIsRunning)
                Mouse(Instrument.imgStageRight, "MouseUp", MouseButtons.Right)
                ' Releasing the right button ends the pan and returns the stage status to Idle.
                Assert.Equal("Idle", State.StageStatus)
            End Sub)
    End Sub

    <Fact>
    Public Sub TAxisLampsShowTheTLimitSwitches()
        Job(Sub()
                Dim Instrument = Controller()
                ' While a jog runs the lamps show the switches last read; the T axis owns bits 64
                ' (reverse) and 128 (forward) of the limit byte.
                State.StageStatus = "Jogging"
                State.LimitSwitchX = 0
                ' 128 is the T forward bit. X is cleared so that its lamps must stay black.
                State.LimitSwitchT = 128
                Menu.tmrInstrument_Tick(Menu.tmrInstrument, EventArgs.Empty)
                ' Which T label lights for the forward switch depends on the axis polarity: with
                ' polarity 1 it is the right label, otherwise the left.
                Dim Red As Label = If(AxisParameters(StageToAxis("T")).StagePolarity = 1, Instrument.lblTRight, Instrument.lblTLeft)
                Dim Black As Label = If(Red Is Instrument.lblTRight, Instrument.lblTLeft, Instrument.lblTRight)
                Assert.Equal(Color.Red, Red.ForeColor)
                Assert.Equal(Color.Black, Black.ForeColor)
                Assert.Equal(Color.Black, Instrument.lblXLeft.ForeColor)
                ' StageStatus is shared state, so it is put back to Idle for the tests that
                ' follow.
                State.StageStatus = "Idle"
            End Sub)
    End Sub

    <Fact>
    Public Sub PanicLampShowsRedWhileThePanicSwitchIsSet()
        Job(Sub()
                Dim Instrument = Controller()
                ' With the switch clear, a tick leaves the panic lamp hidden.
                Menu.tmrInstrument_Tick(Menu.tmrInstrument, EventArgs.Empty)
                Assert.False(Instrument.optPanic.Visible)
                ' The panic switch latched (CheckPanicSwitch leaves it so in simulation).
                State.PANICSWITCH = True
                Try
                    Menu.tmrInstrument_Tick(Menu.tmrInstrument, EventArgs.Empty)
                    Assert.True(Instrument.optPanic.Visible)
                    Assert.Equal(Color.Red, Instrument.optPanic.BackColor)
                Finally
                    ' The latch is cleared even if an assert fails, since the flag is shared and
                    ' would otherwise light the lamp in later tests.
                    State.PANICSWITCH = False
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub RangeBoxesSwitchTheSensorsAndTheTestRange()
        Job(Sub()
                Menu.chkForceRangeHigh.Checked = True
                Assert.Equal(ForceSensor.RangeMultiplierB, ForceSensor.PresentRangeSwitch)
                ' The present range is the sensor range times the selected multiplier.
                Assert.Equal(ForceSensor.SensorRange * ForceSensor.RangeMultiplierB, ForceSensor.PresentRange)
                ' The test's range switch follows the box too, so a saved parameter file records
                ' the range in use.
                Assert.Equal(ForceSensor.RangeMultiplierB, Test.AcquisitionForceRangeSwitch)
                Menu.chkDepthRangeHigh.Checked = True
                Assert.Equal(DepthSensor.RangeMultiplierB, DepthSensor.PresentRangeSwitch)
                Assert.Equal(DepthSensor.RangeMultiplierB, Test.AcquisitionDepthRangeSwitch)
                Menu.chkForceRangeHigh.Checked = False
                Menu.chkDepthRangeHigh.Checked = False
                Assert.Equal(ForceSensor.RangeMultiplierA, ForceSensor.PresentRangeSwitch)
                Assert.Equal(ForceSensor.SensorRange * ForceSensor.RangeMultiplierA, ForceSensor.PresentRange)
                Assert.Equal(DepthSensor.RangeMultiplierA, Test.AcquisitionDepthRangeSwitch)
            End Sub)
    End Sub

    <Fact>
    Public Sub RangeBoxesSwitchNothingUnderUmis()
        Job(Sub()
                ' Under the UMIS application setting, ticking the box leaves both the sensor and
                ' the test on RangeMultiplierA.
                Setup.SoftwareApplication = "UMIS"
                Menu.chkForceRangeHigh.Checked = True
                Assert.Equal(ForceSensor.RangeMultiplierA, ForceSensor.PresentRangeSwitch)
                Assert.Equal(ForceSensor.RangeMultiplierA, Test.AcquisitionForceRangeSwitch)
                Menu.chkForceRangeHigh.Checked = False
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivityLogAboutBoxAndWindowButtons()
        Job(Sub()
                LogActivity("Hello from the log", False, False, False, Color.Black)
                Assert.Contains("Hello from the log", Menu.txtActivityLog.Text)
                ' The clear button empties the activity log text entirely.
                Click(Menu.cmdClear)
                Assert.Equal("", Menu.txtActivityLog.Text)

                ' Clicking the logo shows the splash form with its licence, acknowledgements and
                ' close buttons.
                Click(Menu.imgIBIS)
                Dim Splash = Global.IBIS2.My.MyProject.Forms.frmSplash
                Assert.True(Splash.Visible)
                Assert.True(Splash.cmdLicence.Visible And Splash.cmdAcknowledgements.Visible And Splash.cmdClose.Visible)
                ' No licence or acknowledgements text is shipped beside the program.
                Splash.cmdLicence.PerformClick()
                Splash.cmdAcknowledgements.PerformClick()
                Assert.Equal({"Licence file not found.", "Acknowledgements file not found."}, Messages)
                Splash.cmdClose.PerformClick()
                Assert.False(Splash.Visible)
                Messages.Clear()

                Dim Instrument = Controller()
                ' The control button toggles the controller: the first press hides it and the
                ' second shows it again.
                Click(Menu.cmdControl)
                Assert.False(Instrument.Visible)
                Click(Menu.cmdControl)
                Assert.True(Instrument.Visible)

                ' Diagnostics need hardware: in simulation the button only says so.
                Click(Menu.cmdDiagnostics)
                Assert.Contains("Not available in simulation", Messages.Last())
                ' FormOpen looks for an open form by its caption.
                Assert.False(FormOpen("Diagnostics"))

                ' Each pair joins a menu button to the caption of the window it opens. The button
                ' is disabled while its window is open, so it is enabled before the click and
                ' again after the window closes.
                For Each Pair In {Tuple.Create(Menu.cmdStatic, "Static"), Tuple.Create(Menu.cmdDynamic, "Dynamic"),
                                  Tuple.Create(Menu.cmdBatch, "Batch"), Tuple.Create(Menu.cmdSetup, "Setup"),
                                  Tuple.Create(Menu.cmdTheoretical, "Theory"), Tuple.Create(Menu.cmdFiniteElement, "Modelling")}
                    ' A window's own error box is answered Ignore, so it cannot hold the test.
                    Answers.Clear()
                    For Each Answer In Enumerable.Repeat("cmdIgnore", 5)
                        Answers.Enqueue(Answer)
                    Next
                    Pair.Item1.Enabled = True
                    Click(Pair.Item1)
                    Assert.True(FormOpen(Pair.Item2), Pair.Item2)
                    Assert.False(Pair.Item1.Enabled, Pair.Item2)
                    ' OpenForms is copied with ToList because closing a form changes the
                    ' collection during the loop.
                    For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If Open.Text = Pair.Item2 Then Open.Close()
                    Next
                    Pair.Item1.Enabled = True
                Next
                Menu.cmdStatic.Enabled = True
                Menu.cmdDynamic.Enabled = True
            End Sub)
    End Sub

    <Fact>
    Public Sub SetupIsForAdminOnly()
        Job(Sub()
                ' With USER access the setup button only warns; Single checks that exactly one
                ' message was shown.
                State.SoftwareSecurityAccess = "USER"
                Click(Menu.cmdSetup)
                Assert.Equal("Warning, only Administrator has access to setup.", Messages.Single())
                Assert.False(FormOpen("Setup"))
            End Sub)
    End Sub

    <Fact>
    Public Sub MissingParameterFileIsCreatedOnlyWhenTheUserSaysYes()
        Job(Sub()
                Dim Folder As String = NewFolder()
                Answers.Enqueue("cmdNo")
                ' A missing parameter file prompts before anything is created; on No nothing is
                ' written and the current file stays Default.tst.
                ReadTestParameters(Folder & "No.tst", True)
                Assert.Contains("Do you wish to create one?", Messages.Single())
                Assert.False(File.Exists(Folder & "No.tst"))
                Assert.EndsWith("Default.tst", State.TestParameterFile)
                ' The No does not stop a later opened .par from being taken as its .tst.
                File.WriteAllLines(Folder & "Umis.par", {"UMIS run,"})
                Files.Enqueue(Folder & "Umis.par")
                Click(Menu.cmdOpen)
                Assert.Equal(Folder & "Umis.tst", State.TestParameterFile)

                Answers.Enqueue("cmdYes")
                ' On Yes the file is created and becomes the current parameter file.
                ReadTestParameters(Folder & "Yes.tst", True)
                Assert.True(File.Exists(Folder & "Yes.tst"))
                Assert.Equal(Folder & "Yes.tst", State.TestParameterFile)
            End Sub)
    End Sub

    <Fact>
    Public Sub ParameterFileThatCannotBeOpenedIsReportedOnceOnIgnore()
        Job(Sub()
                ' The Gone folder is never created, so the save cannot open its file.
                Dim Folder As String = NewFolder() & "Gone/"
                ' Plenty of Ignore answers are queued so that any retries are answered; Single
                ' then checks that the failure was reported only once.
                For Each Answer In Enumerable.Repeat("cmdIgnore", 300)
                    Answers.Enqueue(Answer)
                Next
                SaveTestParameters(Folder & "Run.tst", False)
                Assert.Single(Messages)
                Assert.False(File.Exists(Folder & "Run.tst"))
            End Sub)
    End Sub

    ' Exit ends the process (the handler ends with End), so it runs in a runner of its own: this
    ' test starts itself again with IBIS2_EXIT naming the registration key, and the child presses
    ' Exit. The parent then reads the Ibis.ini the child left.
    Private Shared Function ExitInChild(ByVal ProgramKey As String) As String
        ' The runner under mono runs this one method, without parallel runs or shadow copies, from
        ' AppFolder, so the child uses the same assembly and ini files.
        Dim Start As New ProcessStartInfo("mono", "xunit.console.exe IBIS2.Tests.dll -parallel none -noshadow -method IBIS2.Tests.MainMenuTests.ExitSavesTheSessionToIbisIni") With {
            .WorkingDirectory = AppFolder, .UseShellExecute = False, .RedirectStandardOutput = True}
        Start.EnvironmentVariables("IBIS2_EXIT") = ProgramKey
        Using Child As Process = Process.Start(Start)
            ' Standard output is read to the end before waiting, so a full output pipe cannot
            ' stall the child while the parent waits for it.
            Child.StandardOutput.ReadToEnd()
            ' The child has 60 seconds to finish, and exit code 0 means its run of this test
            ' passed.
            Assert.True(Child.WaitForExit(60000))
            Assert.Equal(0, Child.ExitCode)
        End Using
        ' The child's Ibis.ini is copied aside because the next Job lays the shipped ini files
        ' down again over it.
        Dim Saved As String = NewFolder() & "Ibis.ini"
        File.Copy(AppFolder & "Ibis.ini", Saved)
        Return Saved
    End Function

    <Fact>
    Public Sub ExitSavesTheSessionToIbisIni()
        ' Only the child has the variable set; VB compares Nothing equal to "", so an unset
        ' variable takes the parent's path.
        Dim Key As String = Environment.GetEnvironmentVariable("IBIS2_EXIT")
        If Key <> "" Then
            Job(Sub()
                    State.SoftwareProgramKey = Key
                    ' A main menu at Left 120 and Top 80 is expected to be saved as "120:80".
                    Menu.Left = 120
                    Menu.Top = 80
                    ' Clean exit is cleared first, so finding it True afterwards shows that Exit
                    ' wrote it.
                    Setup.SoftwareCleanExit = False
                    Click(Menu.imgClose)
                End Sub)
            Return
        End If
        ' Each Job lays the shipped ini files down again, so each child starts from them.
        Dim Sessions As Single, LastUsed As Date
        ' The session count and last date of use are read from the shipped ini files as the
        ' baseline.
        Job(Sub()
                Sessions = Setup.SoftwareNumberSessions
                LastUsed = Setup.SoftwareDateLastUsed
            End Sub)
        Dim Valid As String = ExitInChild("Valid User")
        ' This Job does no work of its own; it is there so that the second child starts from the
        ' shipped files rather than from the first child's Ibis.ini.
        Job(Sub()
            End Sub)
        Dim Refused As String = ExitInChild("Unsupported User")
        Job(Sub()
                ReadInstrumentParameters(Valid, False)
                Assert.Equal("120:80", Setup.WindowMainMenu)
                ' A valid user's exit adds exactly one session and records today as the last date
                ' of use.
                Assert.Equal(Sessions + 1, Setup.SoftwareNumberSessions)
                Assert.Equal(Today, Setup.SoftwareDateLastUsed)
                Assert.True(Setup.SoftwareCleanExit)
                ' A user no longer supported keeps the last date of use.
                ReadInstrumentParameters(Refused, False)
                ' The refused user's exit still adds one session to the same baseline, but leaves
                ' the last date of use unchanged.
                Assert.Equal(Sessions + 1, Setup.SoftwareNumberSessions)
                Assert.Equal(LastUsed, Setup.SoftwareDateLastUsed)
            End Sub)
    End Sub
End Class
