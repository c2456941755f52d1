Imports System.Reflection
Imports NationalInstruments.DAQmx

''' <summary>
''' Diagnostics and motion diagnostics on the NI6221 stand-in: the hardware is brought up
''' by the program's own InitialiseHardware, the forms open from their buttons, and what reached the
''' card is read back from its terminals as a second instrument wired to them would.
''' </summary>
Public Class DiagnosticsTests

    ''' <summary>
    ''' Public and non-public instance members are both searched, so the same flags reach a form's
    ''' private event handlers and the internal fields of the serial port objects. Shared members
    ''' are not found with these flags.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ' Hardware fitted on the shipped card (NI6221), then the hardware part of SetupMainProgram.
    Private Shared Sub Fitted()
        ' The flag is raised before InitialiseHardware runs and is then replaced by what it
        ' returns. If bring-up fails, the flag ends False and the next assert stops the test here
        ' rather than later inside a form.
        Setup.InstrumentHardwareFitted = True
        Setup.InstrumentHardwareFitted = InitialiseHardware(True)
        Assert.True(Setup.InstrumentHardwareFitted)
        Assert.False(State.StageError)
        ' The four axes are reset after bring-up, so the positions the jog and reset tests expect
        ' (60 steps, 0 steps) count from this point.
        ResetStageMovement("X") : ResetStageMovement("Y") : ResetStageMovement("Z") : ResetStageMovement("T")
    End Sub

    ' Calls an event handler of a form, as its control's event does.
    Private Shared Sub Handler(Form As Object, Name As String)
        ' The handler is found by name and called with the form as sender and EventArgs.Empty. A
        ' misspelt name makes GetMethod return Nothing, so Invoke fails on this line. An exception
        ' raised inside the handler arrives wrapped in a TargetInvocationException.
        Form.GetType().GetMethod(Name, Hidden).Invoke(Form, {Form, EventArgs.Empty})
    End Sub

    ' A mouse click on a check box or option button (setting Checked from code raises no
    ' CheckStateChanged under Mono; a click does).
    Private Shared Sub Click(Target As Control)
        ' OnClick is protected, so it is reached by reflection on the Control base type. With
        ' AutoCheck on, a check box toggles and an option button becomes checked. Clicking a check
        ' box twice therefore clears it again, which the port tests rely on.
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(Target, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' This is the My.Forms default instance, which is also what the program's own code reaches.
    ''' The tests and the forms therefore work on one shared main menu.
    ''' </summary>
    Private Shared Function Menu() As frmMainMenu
        Return Global.IBIS2.My.MyProject.Forms.frmMainMenu
    End Function

    ' The main menu's Diagnostics button, as an Admin with hardware fitted presses it.
    Private Shared Function OpenDiagnostics() As frmDiagnostics
        ' After Fitted, the menu handler shows the default frmDiagnostics. Before it, the handler
        ' only posts a message, as the first test shows.
        Handler(Menu(), "cmdDiagnostics_Click")
        Dim Diag = Global.IBIS2.My.MyProject.Forms.frmDiagnostics
        ' Visible proves that the handler showed the form, not just that reading My.Forms created
        ' it.
        Assert.True(Diag.Visible)
        Return Diag
    End Function

    ' The Motion tools' Diagnostics button.
    Private Shared Function OpenMotion() As frmDiagMotion
        ' The tools form's handler is called directly. The tools form itself is never shown; only
        ' its default instance is used.
        Handler(Global.IBIS2.My.MyProject.Forms.frmMotionTools, "cmdDiagnostics_Click")
        Dim Motion = Global.IBIS2.My.MyProject.Forms.frmDiagMotion
        Assert.True(Motion.Visible)
        Return Motion
    End Function

    ' Leaves no window or timer of these forms, and no signal on the card, behind for the next test.
    Private Shared Sub Done()
        ' ToList takes a copy first, because disposing a form removes it from
        ' Application.OpenForms, and changing that collection during the loop would throw. Once a
        ' default instance is disposed, My.Forms builds a new one on next use, so each test opens
        ' fresh forms.
        For Each Open In Application.OpenForms.Cast(Of Form)().Where(Function(F) TypeOf F Is frmDiagnostics Or TypeOf F Is frmDiagMotion).ToList()
            Open.Dispose()
        Next
        ' The plot is hidden and the instrument timer stopped, so nothing left over from this test
        ' plots or ticks during the next one.
        Plot0.Visible = False
        InstrumentTimer("Disabled")
        ' Both analog outputs go back to 0 V and the input port lines back to 0. These are the
        ' levels that Signal and DriveLines may have left on the card.
        Signal(0, 0) : Signal(1, 0) : DriveLines(1, 0)
    End Sub

    ''' <summary>
    ''' The page is selected before the tick because what the tick reads and shows depends on the
    ''' page. Page 1 fills the channel list, page 2 the sensor volts, and page 3 shows port B and
    ''' the limit lamps.
    ''' </summary>
    Private Shared Sub Tick(Diag As frmDiagnostics, Page As Integer)
        Diag.SSTab1.SelectedIndex = Page
        Handler(Diag, "tmrDiagnostics_Tick")
    End Sub

    ' What an analog output of the card carries, read through its loopback input.
    Private Shared Function Output(Dac As Integer, Optional Samples As Integer = 1) As Double()
        ' A read task is set up on input Dac, referenced single-ended over -10 to 10 V. Because
        ' inputs 0 and 1 are wired from outputs 0 and 1, Output(1) reads what the program put on
        ' DAC 1.
        Dim Probe As New Task
        Probe.AIChannels.CreateVoltageChannel("Dev2/ai" & Dac, "", AITerminalConfiguration.Rse, -10, 10, AIVoltageUnits.Volts)
        ' ReadMultiSample on one channel returns a 1 by Samples array. Row 0 holds the readings in
        ' the order taken.
        Dim Data = New AnalogMultiChannelReader(Probe.Stream).ReadMultiSample(Samples)
        ' Row 0 is copied out as a flat array. For example, Samples = 3 gives {Data(0,0),
        ' Data(0,1), Data(0,2)}, and with the default of 1 the caller takes element 0 as the
        ' present level.
        Return Enumerable.Range(0, Samples).Select(Function(S) Data(0, S)).ToArray()
    End Function

    ' A signal on an analog input of the card (inputs 0 and 1 are wired back from outputs 0 and 1).
    Friend Shared Sub Signal(Channel As Integer, Volts As Double)
        ' Output Channel of the card is driven. Its loopback makes the level appear on analog
        ' input Channel, where the program reads its sensors; for example, input 0 is read as the
        ' depth sensor.
        Dim Source As New Task
        Source.AOChannels.CreateVoltageChannel("Dev2/ao" & Channel, "", -10, 10, AOVoltageUnits.Volts)
        ' With autoStart True the task starts as it writes, and the level stays on the output
        ' until another write changes it, as Done's writes of 0 V do.
        Call New AnalogSingleChannelWriter(Source.Stream).WriteSingleSample(True, Volts)
    End Sub

    ' The lines of a digital port of the card: read what an output port carries, or drive an input port.
    Private Shared Function PortLines(Port As Integer) As Byte
        Dim Probe As New Task
        ' All eight lines of the port are read as one byte, bit n being line n. For example, port
        ' C with bits 7 and 2 high reads 132.
        Probe.DIChannels.CreateChannel("Dev2/port" & Port, "", ChannelLineGrouping.OneChannelForAllLines)
        Return New DigitalSingleChannelReader(Probe.Stream).ReadSingleSamplePortByte()
    End Function

    Private Shared Sub DriveLines(Port As Integer, Value As Integer)
        Dim Source As New Task
        Source.DOChannels.CreateChannel("Dev2/port" & Port, "", ChannelLineGrouping.OneChannelForAllLines)
        Call New DigitalSingleChannelWriter(Source.Stream).WriteSingleSamplePort(True, Value)
    End Sub

    ' A serial line on a pseudo-terminal. Mono opens no pseudo-terminal as a serial port (its DTR
    ' ioctl fails there), so the main menu's port is given the stream Open would give it, on the
    ' line's far end; the near end (returned) reads what the program sent.
    Private Declare Function PtyOpen Lib "libc" Alias "posix_openpt" (ByVal Flags As Integer) As Integer
    ''' <summary>
    ''' grantpt and unlockpt must both succeed on the master before the slave side can be opened by
    ''' the name ptsname gives.
    ''' </summary>
    Private Declare Function PtyGrant Lib "libc" Alias "grantpt" (ByVal Fd As Integer) As Integer
    Private Declare Function PtyUnlock Lib "libc" Alias "unlockpt" (ByVal Fd As Integer) As Integer
    ''' <summary>
    ''' ptsname returns a pointer to a C string, which SerialLine turns into a path with
    ''' PtrToStringAnsi.
    ''' </summary>
    Private Declare Function PtyName Lib "libc" Alias "ptsname" (ByVal Fd As Integer) As IntPtr
    Private Declare Function FdOpen Lib "libc" Alias "open" (ByVal Path As String, ByVal Flags As Integer) As Integer
    ''' <summary>
    ''' read returns the byte count as a pointer-sized value, or -1 when nothing could be read. The
    ''' caller clamps -1 to 0 before decoding.
    ''' </summary>
    Friend Declare Function FdRead Lib "libc" Alias "read" (ByVal Fd As Integer, ByVal Buffer As Byte(), ByVal Count As IntPtr) As IntPtr
    Friend Declare Function FdClose Lib "libc" Alias "close" (ByVal Fd As Integer) As Integer

    Friend Shared Function SerialLine() As Integer
        Dim Near = PtyOpen(&H902) ' O_RDWR, O_NOCTTY, O_NONBLOCK
        ' The return codes of grantpt and unlockpt are not checked. If either fails, opening the
        ' slave path fails, and the fd set below is then -1.
        PtyGrant(Near) : PtyUnlock(Near)
        ' The port object is the one on the main menu, because the calibrator code writes through
        ' Menu().SerialPort1.
        Dim Port = Menu().SerialPort1
        ' GetUninitializedObject builds the stream without running any constructor, so no device
        ' is opened or configured. The type is looked up by name in the assembly that defines
        ' SerialPort.
        Dim Line = Runtime.Serialization.FormatterServices.GetUninitializedObject(Port.GetType().Assembly.GetType("System.IO.Ports.SerialPortStream"))
        ' The stream's fd field is given the slave side of the pseudo-terminal, opened by the path
        ' that ptsname reports for the master.
        Line.GetType().GetField("fd", Hidden).SetValue(Line, FdOpen(Runtime.InteropServices.Marshal.PtrToStringAnsi(PtyName(Near)), &H102))
        ' Nothing answers on the line, so a read gives up at once instead of waiting for ever.
        Line.GetType().GetField("read_timeout", Hidden).SetValue(Line, 0)
        ' -1 is SerialPort.InfiniteTimeout, so a write is not given a time limit.
        Line.GetType().GetField("write_timeout", Hidden).SetValue(Line, -1)
        ' With the stream put in place and is_open set, IsOpen reports True and the port's writes
        ' go to the slave side. The caller closes the port in its Finally.
        Port.GetType().GetField("stream", Hidden).SetValue(Port, Line)
        Port.GetType().GetField("is_open", Hidden).SetValue(Port, True)
        ' The master descriptor is returned. The caller reads what the program sent from it and
        ' must close it with FdClose once done.
        Return Near
    End Function

    ' ============================================================================================
    ' frmDiagnostics
    ' ============================================================================================

    <Fact>
    Public Sub DiagnosticsOpenForAdminWithHardwareAndCloseAsksWhileTheActuatorRuns()
        Behind.Run(Sub()
                       ' The Try/Finally makes Done run whether or not an assert fails, so a
                       ' failed test leaves no form, timer or card signal behind.
                       Try
                           ' In simulation the main menu only explains the button.
                           Handler(Menu(), "cmdDiagnostics_Click")
                           ' Fitted has not run yet, so the hardware is not brought up and the
                           ' button only posts the message. No diagnostics form may open.
                           Assert.Contains("Not available in simulation/secured mode.", Messages.Last())
                           Assert.False(Application.OpenForms.OfType(Of frmDiagnostics)().Any())
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           ' The menu's button stays disabled while diagnostics is open, and is
                           ' expected to be enabled again once the form closes.
                           Assert.False(Menu().cmdDiagnostics.Enabled)
                           Assert.Equal("5 F Offset", Diag.lblDAC5.Text)
                           Assert.False(Diag.optPortDH.Enabled)
                           ' Without a DC, ME or RH licence only force control exists: no choice shown.
                           Assert.False(Diag.fraAcquisitionControlMethod.Visible)
                           ' The counter is started on the Counter page so that the close path
                           ' must also stop it, as checked at the end.
                           Diag.SSTab1.SelectedIndex = 2
                           Diag.cmdCounterStart.PerformClick()
                           Actuator.RampStart()
                           ' Bit 1 of port 0 (port A) is the ramp line, high while the actuator
                           ' ramp runs.
                           Assert.Equal(2, PortLines(0) And 2)
                           ' Answers supplies the reply to the next question. cmdCancel keeps the
                           ' form open, and the cmdOK queued below lets the second Close go
                           ' through.
                           Answers.Enqueue("cmdCancel")
                           Diag.cmdClose.PerformClick()
                           Assert.StartsWith("Actuator is still activated.", Messages.Last())
                           Assert.True(Diag.Visible)
                           Answers.Enqueue("cmdOK")
                           Diag.cmdClose.PerformClick()
                           Assert.False(Diag.Visible)
                           ' Closing stops the ramp (its line on port A drops) and the counter.
                           Assert.Equal("Stopped", Actuator.DriverStatus)
                           ' Masking with 2 reads the ramp line alone; the other bits of port A
                           ' are not checked here.
                           Assert.Equal(0, PortLines(0) And 2)
                           Assert.False(AESensor.CounterActive)
                           Assert.True(Menu().cmdDiagnostics.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub LiveMonitorShowsChannelVoltsSensorVoltsAndTheTrace()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           ' The instrument timer is enabled before ticking, as in each test here
                           ' that reads values back through a tick.
                           InstrumentTimer("Enabled")
                           ' 1.5 V on input 0, the depth sensor; the main menu's timer reads the card.
                           Signal(0, 1.5)
                           ' The menu tick runs before the form's tick. Otherwise the form would
                           ' show whatever the program read before 1.5 V was applied.
                           Menu().tmrInstrument_Tick(Nothing, EventArgs.Empty)
                           Tick(Diag, 1)
                           ' Each row of the channel list is the channel number, a tab, the padded
                           ' channel name, a tab and the volts to four decimals. Channel 15 reads
                           ' 0.0000 because nothing drives it.
                           Assert.Contains("0" & vbTab & "Depth (Sensor)    " & vbTab & "1.5000", Diag.txtChannels.Text)
                           Assert.Contains("15" & vbTab & "Option (Sensor)" & vbTab & "0.0000", Diag.txtChannels.Text)
                           Tick(Diag, 2)
                           Assert.Equal("1.5000 V", Diag.lblDepthVolts.Text)
                           ' The allowed depth window is -9.8 to -4 V, so 1.5 V shows red.
                           Assert.Equal(Color.Red, Diag.lblDepthVolts.ForeColor)
                           ' Not yet zeroed, the depth is read on the direct channel.
                           Assert.Equal("Direct", Diag.lblDepthRange.Text)
                           ' The live trace: depth in nm against time while the plot is shown.
                           DepthSensor.SensorInitialised = True
                           ' The Plot button is on page 0, and page 0 is also where the tick adds
                           ' trace samples.
                           Diag.SSTab1.SelectedIndex = 0
                           Diag.cmdPlot.PerformClick()
                           Assert.True(Plot0.Visible)
                           ' Checked is set directly rather than clicked; the tick reads which
                           ' plot option is checked.
                           Diag.optPlotDepth.Checked = True
                           Tick(Diag, 0)
                           Tick(Diag, 0)
                           ' After two ticks the second dimension's upper bound is 2. Column 0
                           ' holds the unit header, and columns 1 and 2 hold the two samples.
                           Assert.Equal(2, UBound(garrTimeData, 2))
                           Assert.Equal("(nm)", garrTimeData(1, 0))
                           ' The depth sample is ValuePresent times 1000, matching the "(nm)"
                           ' header.
                           Assert.Equal(DepthSensor.ValuePresent * 1000, CSng(garrTimeData(1, 2)))
                           ' A force trace keeps one unit for every sample: 0.5 mN then 2 mN.
                           Diag.optPlotForce.Checked = True
                           ForceSensor.SensorInitialised = True
                           ' The force samples go on at columns 3 and 4 after the two depth
                           ' samples. The trace is extended, not restarted, while its header
                           ' becomes "(mN)".
                           ForceSensor.ValuePresent = 0.5 : Tick(Diag, 0)
                           ForceSensor.ValuePresent = 2 : Tick(Diag, 0)
                           Assert.Equal("(mN)", garrTimeData(1, 0))
                           Assert.Equal(0.5F, CSng(garrTimeData(1, 3)))
                           Assert.Equal(2.0F, CSng(garrTimeData(1, 4)))
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub DacSetPutsEachBoxOnItsDac()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           ' Boxes 1 and 3 are left empty. Box 2 is what reaches the card's output
                           ' 1, and box 7 is the option offset.
                           Diag.txtDACVoltage0.Text = "2.5"
                           Diag.txtDACVoltage2.Text = "-1.25"
                           Diag.txtDACVoltage4.Text = "1"
                           Diag.txtDACVoltage5.Text = "0.5"
                           Diag.txtDACVoltage6.Text = "-0.5"
                           Diag.txtDACVoltage7.Text = "3"
                           Diag.cmdDACSet.PerformClick()
                           ' DAC 0 (wave/raster) and DAC 1 (line) are the card's own outputs.
                           Assert.Equal(2.5, Output(0)(0))
                           Assert.Equal(-1.25, Output(1)(0))
                           ' The reference and offset DACs sit behind the card's ports; the
                           ' program records what it set, and the option offset only with its sensor.
                           Assert.Equal(1.0F, Actuator.DACRefSetVolts)
                           Assert.Equal(0.5F, ForceSensor.DACOffsetSetVolts)
                           Assert.Equal(-0.5F, DepthSensor.DACOffsetSetVolts)
                           ' Box 7 was set to 3 V, but with the option sensor not installed its
                           ' offset stays 0.
                           Assert.Equal(0.0F, OptionSensor.DACOffsetSetVolts)
                           InstrumentTimer("Enabled")
                           Tick(Diag, 0)
                           ' The labels show five decimals followed by "V", read on page 0's tick
                           ' after Set.
                           Assert.Equal("2.50000V", Diag.lblDAC0Volts.Text)
                           Assert.Equal("-1.25000V", Diag.lblDAC1Volts.Text)
                           Assert.Equal("1.00000V", Diag.lblDAC4Volts.Text)
                           Assert.Equal("0.50000V", Diag.lblDAC5Volts.Text)
                           Assert.Equal("-0.50000V", Diag.lblDAC6Volts.Text)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub PortBitsClickedWriteThePortByteAndPortBIsRead()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           Diag.SSTab1.SelectedIndex = 3
                           ' Choosing port C renames the bit labels; bit 7 of port C is the one
                           ' labelled "XY ON".
                           Click(Diag.optPortC)
                           Assert.Equal("XY ON", Diag.lbl7.Text)
                           Click(Diag.chk7)
                           Click(Diag.chk2)
                           ' Bit 7 plus bit 2 gives 128 + 4 = 132. This value is shown and written
                           ' at once to port C, with no separate Set step.
                           Assert.Equal("132", Diag.lblDigitalValue.Text)
                           Assert.Equal(132, PortLines(2))
                           Click(Diag.chk7)
                           ' The second click on bit 7 clears it, leaving 4 on the card's port C.
                           Assert.Equal(4, PortLines(2))
                           ' Port A shows its own stored byte again, with its own bit names.
                           Click(Diag.optPortA)
                           Assert.Equal("CS0", Diag.lbl7.Text)
                           ' Port A keeps its own stored byte. Its check boxes show that byte, and
                           ' switching ports does not touch the port C byte already on the card.
                           Assert.False(Diag.chk2.Checked)
                           Assert.Equal(4, PortLines(2))
                           ' Port B is the input port, shown on each tick of the Ports page.
                           DriveLines(1, &H5C)
                           InstrumentTimer("Enabled")
                           Tick(Diag, 3)
                           ' The input byte is shown as two groups of four binary digits followed
                           ' by the hex value in brackets.
                           Assert.Equal("0101 1100  (5C)", Diag.lblBinaryOut.Text)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub CounterStartsFromZeroAndStops()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           Diag.SSTab1.SelectedIndex = 2
                           Diag.cmdCounterStart.PerformClick()
                           Assert.True(AESensor.CounterActive)
                           ' Start is disabled while counting, and Stop is the only way to enable
                           ' it again, as the checks after Stop show.
                           Assert.False(Diag.cmdCounterStart.Enabled)
                           InstrumentTimer("Enabled")
                           Tick(Diag, 2)
                           ' The count is shown as six digits with leading zeros, starting from
                           ' zero.
                           Assert.Equal("000000", Diag.lblCounter0.Text)
                           Diag.cmdCounterStop.PerformClick()
                           Assert.False(AESensor.CounterActive)
                           Assert.True(Diag.cmdCounterStart.Enabled)
                           Assert.False(Diag.cmdCounterStop.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub WaveformIsWrittenToIbisWveAndPlaysOnDac0UntilStopped()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           ' The file is deleted first, so the File.Exists check proves this Start
                           ' wrote it.
                           File.Delete(AppFolder & "ibis.wve")
                           Diag.cmbOscillateWaveType.Text = "Sine"
                           Diag.txtWaveAmplitude.Text = "50"
                           Diag.cmdWaveStart.PerformClick()
                           Assert.True(File.Exists(AppFolder & "ibis.wve"))
                           Assert.True(Diag.cmdWaveStop.Enabled)
                           ' Close is disabled while the wave plays and enabled again by Stop.
                           Assert.False(Diag.cmdClose.Enabled)
                           ' Half the DAC range: a sine of 5 V amplitude on output 0.
                           Dim Wave = Output(0, UBound(garrWaveFormVB9) + 1)
                           Assert.InRange(Wave.Max(), 4.9, 5.01)
                           Assert.InRange(Wave.Min(), -5.01, -4.9)
                           Diag.cmdWaveStop.PerformClick()
                           ' Stop leaves output 0 at exactly 0 V.
                           Assert.Equal(0.0, Output(0)(0))
                           Assert.True(Diag.cmdWaveStart.Enabled)
                           Assert.True(Diag.cmdClose.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub DacCalibrationFitsTheEnteredReadingsAndComplianceIsShown()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           Diag.SSTab1.SelectedIndex = 4
                           ' With DAC calibration on and DAC 1 chosen, Start sweeps the force
                           ' offset DAC and asks for a voltmeter reading at each set point.
                           Click(Diag.chkDACCalibration)
                           Click(Diag.optCalDAC1)
                           ' Force compliance is switched on for the first sweep only; the second
                           ' click turns it off again.
                           Click(Diag.chkForceCompliance)
                           ForceSensor.ValuePresent = 2
                           ' Voltmeter readings of 2 x set + 1 at the first two set points, then
                           ' the third input box is cancelled: the fit gives set = 0.5 x reading - 0.5.
                           Inputs.Enqueue("-17") : Inputs.Enqueue("-15")
                           ' Worked example: -17 = 2 × -9 + 1 and -15 = 2 × -7 + 1. Inverting
                           ' these gives set = (reading - 1) / 2, so the slope is 0.5 and the
                           ' intercept -0.5.
                           Answers.Enqueue("cmdOK") : Answers.Enqueue("cmdOK")
                           Diag.cmdStart.PerformClick()
                           Assert.Contains("Set to -9 of 9V. Enter TP21F Voltmeter Reading: ", Messages)
                           Assert.Contains("Set to -7 of 9V. Enter TP21F Voltmeter Reading: ", Messages)
                           ' The fit is reported with five decimals for the slope and four for the
                           ' intercept.
                           Assert.StartsWith("New Calibration: Slope: 0.50000 Intercept: -0.5000", Messages.Last())
                           Assert.Equal(0.5F, ForceSensor.DACOffsetCalFactorSlope, 4)
                           Assert.Equal(-0.5F, ForceSensor.DACOffsetCalFactorIntercept, 4)
                           Assert.Equal("0.500, -0.500", Diag.lblCalForceOffset.Text)
                           ' The offset DAC is left at 0 V after the sweep.
                           Assert.Equal(0.0F, ForceSensor.DACOffsetSetVolts)
                           ' No depth moved while 2 mN was read, so compliance is 0.000 um divided
                           ' by 2 mN, which is 0.000 um/mN.
                           Assert.Equal("0.000 um 2.000 mN", Diag.lblForceSensorComplianceReadings.Text)
                           Assert.Equal("0.000 um/mN", Diag.lblForceSensorCompliance.Text)
                           Assert.True(Diag.cmdStart.Enabled)
                           ' A sweep whose new fit is cancelled keeps the factors in force before it.
                           Click(Diag.chkForceCompliance)
                           ' This time the first question is answered cmdOK and the second
                           ' cmdCancel, with no readings queued; the factors from the first sweep
                           ' must survive.
                           Answers.Enqueue("cmdOK") : Answers.Enqueue("cmdCancel")
                           Diag.cmdStart.PerformClick()
                           Assert.Equal(0.5F, ForceSensor.DACOffsetCalFactorSlope, 4)
                           Assert.Equal("0.500, -0.500", Diag.lblCalForceOffset.Text)
                           Diag.cmdDacCalReset.PerformClick()
                           ' Reset returns the force offset to slope 1 and intercept 0.
                           Assert.Equal("1.000, 0.000", Diag.lblCalForceOffset.Text)
                           Assert.Equal(1.0F, ForceSensor.DACOffsetCalFactorSlope)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ActuatorCommandsZeroSetForceAndStop()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           Diag.cmdZero.PerformClick()
                           ' Zero leaves both sensors to be zeroed again and force control selected
                           ' (bit 0 of port A low).
                           Assert.False(ForceSensor.SensorInitialised)
                           Assert.False(DepthSensor.SensorInitialised)
                           ' Bit 0 of port A is the control method line: low for force, high for
                           ' depth, as the licence test shows.
                           Assert.Equal(0, PortLines(0) And 1)
                           ' Away from the surface Set Force starts the ramp (bit 1 of port A) toward
                           ' the force in the From box.
                           Diag.txtSetForceFrom.Text = "5"
                           Diag.cmdSetForce.PerformClick()
                           Assert.Equal("Running", Actuator.DriverStatus)
                           Assert.Equal(2, PortLines(0) And 2)
                           Diag.cmdActuatorStop.PerformClick()
                           Assert.Equal("Stopped", Actuator.DriverStatus)
                           ' Stop leaves the indenter recorded at WorkingD and drops the ramp
                           ' line.
                           Assert.Equal("WorkingD", State.IndenterPosition)
                           Assert.Equal(0, PortLines(0) And 2)
                           Assert.True(Diag.cmdSetForce.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ARampAskedWhileACancelStandsIsCancelledAndLeavesTheIndenterAway()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           ' The cancel flag is global and raised before the ramp is asked for.
                           ' The Finally lowers it again so that it cannot cancel ramps in later
                           ' tests.
                           gblProcessCancelled = True
                           Assert.Equal("Cancelled", Actuator.RampApply("Force", 5, "(None)", 0, False))
                           Assert.Equal("WorkingD", State.IndenterPosition)
                       Finally
                           gblProcessCancelled = False
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub SetForceRampOnTheSurfaceLogsEachStepItReaches()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           ' Each set point is taken as reached at once without the hardware.
                           Setup.InstrumentHardwareFitted = False
                           State.IndenterPosition = "Surface" : State.TestControlMethod = "Force"
                           ForceSensor.SensorInitialised = True
                           Diag.txtSetForceFrom.Text = "2" : Diag.txtSetForceTo.Text = "6"
                           ' The log is cleared so that the checks below see only this ramp's
                           ' lines.
                           Menu().txtActivityLog.Clear()
                           Diag.cmdSetForce.PerformClick()
                           ' Ten steps from 2 to 6 mN: the log ends at 6 mN, not 2 mN again, though
                           ' a step of 0.4 is not exact in Single.
                           Assert.Contains("4.000 mN achieved.", Menu().txtActivityLog.Text)
                           Assert.Contains("6.000 mN achieved.", Menu().txtActivityLog.Text)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ControlMethodsOfferedFollowTheLicence()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           ' The licence is set before the form opens, so the form builds its
                           ' control method options from it.
                           Setup.SoftwareLicence = "DC"
                           Dim Diag = OpenDiagnostics()
                           Assert.True(Diag.fraAcquisitionControlMethod.Visible)
                           Assert.True(Diag.optDepthControl.Visible)
                           ' A DC licence offers depth control only. The MEMS and rheology options
                           ' stay hidden.
                           Assert.False(Diag.optMemsControl.Visible)
                           Assert.False(Diag.optRheologyControl.Visible)
                           Click(Diag.optDepthControl)
                           Assert.Equal("Depth", Test.AcquisitionControlMethod)
                           ' Away from the surface both ranges may be switched, as on the main menu.
                           Assert.True(Diag.chkDepthRangeHigh.Enabled And Diag.chkForceRangeHigh.Enabled)
                           ' Zero switches the controller to the chosen method: bit 0 of port A.
                           Diag.cmdZero.PerformClick()
                           Assert.Equal("Depth", State.TestControlMethod)
                           ' Zero has moved the controller to depth control, so bit 0 of port A is
                           ' now high.
                           Assert.Equal(1, PortLines(0) And 1)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub RangeSwitchesSetTheirPortBits()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           ' With the option sensor installed, the lateral force frame is shown
                           ' and its range bit can be exercised.
                           OptionSensor.SensorInstalled = True
                           Dim Diag = OpenDiagnostics()
                           Click(Diag.chkForceRangeHigh)
                           ' The force range high bit is bit 0 of port C. The choice also reaches
                           ' the sensor, the test settings and the main menu's own check box.
                           Assert.Equal(1, PortLines(2) And 1)
                           Assert.Equal(ForceSensor.RangeMultiplierB, ForceSensor.PresentRangeSwitch)
                           Assert.Equal(ForceSensor.RangeMultiplierB, Test.AcquisitionForceRangeSwitch)
                           Assert.True(Menu().chkForceRangeHigh.Checked)
                           Click(Diag.chkDepthRangeHigh)
                           ' The depth range high bit is bit 4, so the mask &H11 reads both range
                           ' bits at once: &H11 means both are high.
                           Assert.Equal(&H11, PortLines(2) And &H11)
                           Assert.Equal(DepthSensor.RangeMultiplierB, Test.AcquisitionDepthRangeSwitch)
                           Click(Diag.chkForceRangeHigh)
                           ' Force back to low clears bit 0 only, leaving &H10, and the force
                           ' multiplier returns to range A.
                           Assert.Equal(&H10, PortLines(2) And &H11)
                           Assert.Equal(ForceSensor.RangeMultiplierA, ForceSensor.PresentRangeSwitch)
                           ' The lateral force range is bit 3 of port A.
                           Assert.True(Diag.fraLateralForce.Visible)
                           Click(Diag.optLateralRangeSwitchB)
                           Assert.Equal(8, PortLines(0) And 8)
                           Assert.Equal(OptionSensor.RangeMultiplierB, OptionSensor.PresentRangeSwitch)
                           Click(Diag.optLateralRangeSwitchA)
                           Assert.Equal(0, PortLines(0) And 8)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReferencesUnzeroTheirSensorAndScratchZeroTaresTheLateralSensor()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           OptionSensor.SensorInstalled = True
                           Dim Diag = OpenDiagnostics()
                           ForceSensor.SensorInitialised = True
                           ' Changing the force reference clears the force sensor's zero, because
                           ' readings against a new reference need a new zero.
                           Diag.cmbFReference.SelectedItem = "Z"
                           Assert.Equal("Z", Test.AcquisitionFReference)
                           Assert.False(ForceSensor.SensorInitialised)
                           Diag.cmbDReference.SelectedItem = "T"
                           Assert.Equal("T", Test.AcquisitionDReference)
                           InstrumentTimer("Enabled")
                           Tick(Diag, 0)
                           ' The range labels are refreshed on page 0's tick after the reference
                           ' changes.
                           Assert.Equal("-25 to 25 mN", Diag.lblForceRange.Text)
                           Assert.Equal("-20 um", Diag.lblDepthRange.Text)
                           ' Scratch zero takes the lateral (option) sensor's zero where it stands.
                           Assert.False(OptionSensor.SensorInitialised)
                           Diag.cmdScratchZero.PerformClick()
                           Assert.True(OptionSensor.SensorInitialised)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub CalibratorTerminalWithNoSerialPort()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           Diag.SSTab1.SelectedIndex = 4
                           ' Choosing Keithley fills in its measure command and turns on both CR
                           ' and LF terminators.
                           Diag.cmbCalibrator.SelectedItem = "Keithley"
                           Assert.Equal("Keithley", Setup.CalibratorType)
                           Assert.Equal(":MEASURE:VOLT:DC?", Diag.txtCommand.Text)
                           Assert.True(Diag.chkCR.Checked And Diag.chkLF.Checked)
                           ' No port opens here, so no calibrator is found, and Reset finds none either.
                           Assert.False(State.CalibratorPresent)
                           Diag.cmdSerialReset.PerformClick()
                           Assert.False(State.CalibratorPresent)
                           ' The port stays closed after Reset as well.
                           Assert.False(Menu().SerialPort1.IsOpen)
                           ' Send writes to the port without looking whether it opened.
                           Dim Fault = Assert.Throws(Of InvalidOperationException)(Sub() Diag.cmdSend.PerformClick())
                           Assert.Contains("not open", Fault.Message)
                           Diag.txtResponse.Text = "x"
                           Diag.cmdClear.PerformClick()
                           Assert.Equal("", Diag.txtResponse.Text)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub CalibratorTerminalSendsEveryContinuousCommandWithItsOwnTerminator()
        Behind.Run(Sub()
                       ' -1 marks that no pseudo-terminal was opened, so the Finally closes the
                       ' descriptor only when SerialLine got that far.
                       Dim Near As Integer = -1
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           Diag.SSTab1.SelectedIndex = 4
                           ' The general port sends "VE" with CR alone; Continuous repeats it until
                           ' cancelled, here after two or three sends.
                           Diag.cmbCalibrator.SelectedItem = "Serial Port"
                           Near = SerialLine()
                           Diag.chkContinuous.Checked = True
                           ' A delay of 0 makes the continuous sends follow each other without
                           ' pause.
                           Diag.txtDelay.Text = "0"
                           ' A Forms timer ticks only while messages are processed. The send loop
                           ' ends once this tick has raised the cancel flag.
                           Dim Cancel As New Timer With {.Interval = 1200, .Enabled = True}
                           AddHandler Cancel.Tick, Sub() gblProcessCancelled = True
                           Diag.cmdSend.PerformClick()
                           Cancel.Dispose()
                           Dim Sent(4095) As Byte
                           ' One read takes whatever has built up on the master side, up to 4096
                           ' bytes.
                           Dim Count = FdRead(Near, Sent, New IntPtr(4096)).ToInt32()
                           ' The pattern allows nothing but "VE" followed by CR, at least twice,
                           ' so a stray LF or any other byte fails the test. A failed read gives 0
                           ' bytes and so an empty string, which also fails.
                           Assert.Matches("^(VE\r){2,}$", Text.Encoding.ASCII.GetString(Sent, 0, Math.Max(Count, 0)))
                       Finally
                           ' The port is closed before the master descriptor, then Done clears the
                           ' forms.
                           Menu().SerialPort1.Close()
                           If Near >= 0 Then FdClose(Near)
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub NanoWearReachesMoveNanoStageWhichMovesNothing()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           ' Outputs 0 and 1 are set to known levels first, so any write by either
                           ' NanoWear start would show as a change.
                           Signal(0, 1) : Signal(1, -1)
                           Diag.txtNanoWear.Text = "10"
                           ' NanoWear is started once in line mode and once more after raster is
                           ' chosen.
                           Diag.cmdNanoWearStart.PerformClick()
                           Click(Diag.optNanoRaster)
                           Diag.cmdNanoWearStart.PerformClick()
                           ' Both outputs still carry the levels set before, so neither start
                           ' wrote to DAC 0 or DAC 1.
                           Assert.Equal(1.0, Output(0)(0))
                           Assert.Equal(-1.0, Output(1)(0))
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub TAxisLimitLampsReadTheTLimitSwitches()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           InstrumentTimer("Enabled")
                           ' JogMotion keeps the T axis switches in State.LimitSwitchT: 64 is its
                           ' reverse switch, shown on the right lamp at polarity -1.
                           Assert.Equal(-1, AxisParameters(StageToAxis("T")).StagePolarity)
                           ' 64 is bit 6 of the T switches. 128 is set on Z, and with that value
                           ' neither Z lamp lights.
                           State.LimitSwitchT = 64
                           State.LimitSwitchZ = 128
                           Tick(Diag, 3)
                           ' A lit lamp is red and an unlit lamp black; only the right T lamp is
                           ' lit.
                           Assert.Equal(Color.Red, Diag.optTRight.BackColor)
                           Assert.Equal(Color.Black, Diag.optTLeft.BackColor)
                           Assert.Equal(Color.Black, Diag.optZTop.BackColor)
                           Assert.Equal(Color.Black, Diag.optZBottom.BackColor)
                       Finally
                           ' The switch states are shared fields, so they are cleared here for
                           ' later tests.
                           State.LimitSwitchT = 0 : State.LimitSwitchZ = 0
                           Done()
                       End Try
                   End Sub)
    End Sub

    ' ============================================================================================
    ' frmDiagMotion
    ' ============================================================================================

    <Fact>
    Public Sub MotionDiagnosticsOpenFromDiagnosticsMonitorTheChosenAxisAndCloseHandingTheTimerBack()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Diag = OpenDiagnostics()
                           ' Motion diagnostics opened from the diagnostics form take over the
                           ' stage timer from the menu's instrument timer.
                           Diag.cmdMotion.PerformClick()
                           Dim Motion = Global.IBIS2.My.MyProject.Forms.frmDiagMotion
                           Assert.True(Motion.Visible)
                           ' The instrument timer rests while the stage timer runs.
                           Assert.False(Menu().tmrInstrument.Enabled)
                           Assert.True(Motion.tmrStageCounts.Enabled)
                           ' Option 2 selects the Z axis, and the step wait box is filled from Z's
                           ' axis parameters.
                           Click(Motion.optStage2)
                           Assert.Equal(CStr(AxisParameters(StageToAxis("Z")).StepWait), Motion.txtStepWait.Text)
                           Stepper2.CurrentCount = 40
                           ' A tick shows the stepper's present count of 40. The target stays at 0
                           ' counts and 0.00 um, and the status word reads as four groups of zero
                           ' bits.
                           Handler(Motion, "tmrStageCounts_Tick")
                           Assert.Equal("40", Motion.lblStageCounts.Text)
                           Assert.Equal("0counts, 0.00 um", Motion.lblStageTargetCounts.Text)
                           Assert.Equal("0000 0000 0000 0000", Motion.lblMotionStatus.Text)
                           Motion.cmdClose.PerformClick()
                           Assert.False(Motion.Visible)
                           Assert.False(Motion.tmrStageCounts.Enabled)
                           ' Closing stops the stage timer and starts the instrument timer again,
                           ' handing the timer back.
                           Assert.True(Menu().tmrInstrument.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub JogStepsTheStageThroughThePortsAndAutoReverses()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           ' Limit switch lines idle high (the X switches are active low).
                           DriveLines(1, &HFF)
                           Dim Motion = OpenMotion()
                           Motion.txtTarget.Text = "60"
                           ' Worked example: 60 steps shown as 75.0000 um means 1.25 um per step
                           ' on the X axis.
                           Assert.Equal("75.0000 um", Motion.lblMicronsToMove.Text)
                           Click(Motion.chkAutoReverse)
                           Motion.cmdStart.PerformClick()
                           ' The jog completes all 60 steps, and the axis position read back
                           ' equals the steps moved.
                           Assert.Equal("60", Motion.lblStepsMoved.Text)
                           Assert.Equal(60, ReadAxisPosition(StageToAxis("X")))
                           ' With auto reverse on, the direction option flips to reverse after the
                           ' move so that the next Start goes back.
                           Assert.True(Motion.optReverse.Checked)
                           ' The X motor is switched off again (bit 7 of port C).
                           Assert.Equal(0, PortLines(2) And &H80)
                           ' The activity returns to Idle and Close is enabled again, so the form
                           ' is ready for another jog.
                           Assert.Equal("Idle", State.SoftwareCurrentActivity)
                           Assert.True(Motion.cmdClose.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub JogIntoATrippedLimitStopsAtOnce()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           ' Limit lines low: both X switches tripped.
                           DriveLines(1, 0)
                           Dim Motion = OpenMotion()
                           Motion.txtTarget.Text = "20"
                           Motion.cmdStart.PerformClick()
                           ' No step is taken, the warning is logged, and Start is enabled again
                           ' for the next try.
                           Assert.Equal("0", Motion.lblStepsMoved.Text)
                           Assert.Equal(0, ReadAxisPosition(StageToAxis("X")))
                           Assert.Contains("Warning, Limit switch.", Menu().txtActivityLog.Text)
                           Assert.True(Motion.cmdStart.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub TunedParametersSaveToMotionIniAndRevert()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Motion = OpenMotion()
                           ' Typing alone updates the axis parameters, before any Save.
                           Motion.txtKp.Text = "7"
                           Motion.txtVelocityFactor.Text = "2"
                           Assert.Equal(7S, AxisParameters(StageToAxis("X")).kp)
                           Motion.cmdSave.PerformClick()
                           Dim Saved = File.ReadAllLines(AppFolder & "Motion.ini")
                           Assert.Equal("7," & vbTab & " 2. Kp", Saved(1))
                           Assert.Equal("2," & vbTab & "28. Velocity Cal Factor (>0)", Saved(27))
                           Motion.txtKp.Text = "9"
                           ' The typed 9 is live in the parameters but not in the file, which
                           ' still holds 7.
                           Assert.Equal(9S, AxisParameters(StageToAxis("X")).kp)
                           ' A cancel left by an earlier question (e.g. a declined copy) does not stop the revert.
                           gblProcessCancelled = True
                           Motion.cmdRevert.PerformClick()
                           ' Revert restores the saved 7 to both the parameters and the box, even
                           ' with the cancel flag raised.
                           Assert.Equal(7S, AxisParameters(StageToAxis("X")).kp)
                           Assert.Equal("7", Motion.txtKp.Text)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReinitialiseSetsTheAxesBackToZero()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Motion = OpenMotion()
                           ' A non-zero count is set first, so the reset has something to clear.
                           Stepper0.CurrentCount = -40
                           Motion.cmdReset.PerformClick()
                           Assert.Equal(0, ReadAxisPosition(StageToAxis("X")))
                           Assert.Equal(0.0F, State.CurrentX)
                           ' After reset the Start and Reset buttons are enabled and the stage
                           ' timer runs again.
                           Assert.True(Motion.cmdStart.Enabled And Motion.cmdReset.Enabled)
                           Assert.True(Motion.tmrStageCounts.Enabled)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlotSamplesTheVelocityDuringAJog()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           DriveLines(1, &HFF)
                           Dim Motion = OpenMotion()
                           Motion.cmdPlot.PerformClick()
                           Assert.True(Plot0.Visible)
                           ' The Plot button starts a trace with "Velocity" as its header in
                           ' column 0.
                           Assert.Equal("Velocity", garrTimeData(1, 0))
                           Motion.txtTarget.Text = "100"
                           Motion.cmdStart.PerformClick()
                           ' A 100-step jog records at least two velocity samples after the
                           ' header.
                           Assert.True(UBound(garrTimeData, 2) > 1)
                           ' A second click on Plot hides the plot again.
                           Motion.cmdPlot.PerformClick()
                           Assert.False(Plot0.Visible)
                       Finally
                           Done()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub MotionPortBitsGoOnlyToFlexCards()
        Behind.Run(Sub()
                       Try
                           Fitted()
                           Dim Motion = OpenMotion()
                           ' Both output ports are read before any clicks so that unchanged lines
                           ' can be proved afterwards.
                           Dim Before = {PortLines(0), PortLines(2)}
                           Click(Motion.chk3)
                           Click(Motion.chk0)
                           ' The byte is kept and shown, but a stepper (STP) axis has no motion
                           ' card port to take it, nor ports to read.
                           Assert.Equal("9", Motion.lblDigitalValue.Text)
                           Assert.Equal(9, mbytPortM3)
                           Assert.Equal(Before, {PortLines(0), PortLines(2)})
                           Handler(Motion, "tmrStageCounts_Tick")
                           ' With nothing read, the tick shows the input byte as zero in binary
                           ' and in brackets.
                           Assert.Equal("0000 0000  (0)", Motion.lblBinaryOut1.Text)
                       Finally
                           ' mbytPortM3 is a shared field, so it is set back to 0 here for later
                           ' tests.
                           mbytPortM3 = 0
                           Done()
                       End Try
                   End Sub)
    End Sub
End Class
