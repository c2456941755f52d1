Imports System.Linq

''' <summary>
''' Dynamic (oscillatory) testing on frmDynamic, behind the registration check, in simulation:
''' the scan and the scan files, with manual head control from the same window.
''' </summary>
Public Class DynamicTests

    ''' <summary>
    ''' The 31 comma-separated column titles that follow the ";" conditions block on a scan file's
    ''' first line. The leading comma leaves title 0 empty, so the conditions block and the titles
    ''' share one 31-field line, as each point line has 31 fields. The tests use these indices: 7
    ''' and 8 TF Re and TF Im, 10 |TF|, 11 tan d, 16 and 17 E' and E'', 27 to 30 the spectra GPP,
    ''' Ghh, GPhRe and GPhIm.
    ''' </summary>
    Private Const Header As String = ",P,h,Hz(A),|P|,|h|,Hz(T),TF Re,TF Im,Hz(M),|TF|,tan d,Hz(n),n',r2,Hz(E),E' (GPa),E''(GPa),Time(s),PR,hR,Time(s),Cmd,-,Hz(C),|Cmd|,-,GPP,Ghh,GPhRe,GPhIm"

    ''' <summary>A fresh folder made the current one, where the window keeps its scan files.</summary>
    Private Shared Function NewFolder() As String
        ' A GUID in "N" format is 32 hex digits with no hyphens, so each test gets its own empty
        ' folder. No scan file from an earlier test can then shift the numbering of the files this
        ' test expects.
        Dim Folder = Path.Combine(Path.GetTempPath(), "ibisdyn" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        ' The window saves and numbers scan files in the current directory, so the tests read them
        ' back from this folder.
        My.Computer.FileSystem.CurrentDirectory = Folder
        Return Folder
    End Function

    ''' <summary>
    ''' Opens the window as the main menu does, and takes the probe off the surface with the
    ''' window's actuator stop, since an earlier test may have left it there.
    ''' </summary>
    Private Shared Function OpenWindow() As frmDynamic
        ' The project's default instance, the same form the main menu shows. After CloseWindows
        ' closes it, the next access yields a new form.
        Dim frm = Global.IBIS2.My.MyProject.Forms.frmDynamic
        frm.Show()
        ' Whatever state an earlier test left, this puts the probe off the surface.
        ' HeadControlButtonsMoveTheSimulatedIndenter shows that stop sets the position to
        ' "WorkingD", drops the force to 0 and disables Scan start.
        frm.cmdActuatorStop.PerformClick()
        Return frm
    End Function

    ''' <summary>
    ''' Opens the window and sets up a scan of a spring probe under depth control (licence DC; N offers the indenters),
    ''' or force control when asked, over the random wave of 8 Hz at 1 Hz resolution (8
    ''' harmonics, 16 points), with the specimen moduli the simulation answers with, then approaches the surface.
    ''' </summary>
    Private Shared Function SpringOnSurface(ByVal Storage As Single, ByVal Loss As Single, Optional ByVal Force As Boolean = False) As frmDynamic
        ' These are set before the window opens. The simulation answers scans with these two
        ' moduli, which the tests then find in columns 16 and 17.
        Setup.SoftwareLicence = "DC N"
        Test.SpecimenElasticModulus = Storage
        Test.SpecimenLossModulus = Loss
        Dim frm = OpenWindow()
        frm.cmbProbeType.Text = "Spring"
        frm.txtProbeGaugeFactorReal.Text = "1"
        frm.txtProbeGaugeFactorImag.Text = "1"
        ' Only one of the two options is checked here. The force test reads "Force" back as the
        ' acquisition control method.
        If Force Then frm.optForceControl.Checked = True Else frm.optDepthControl.Checked = True
        frm.cmbOscillateWaveType.Text = "Random"
        frm.cmbOscillateMaxFrequency.Text = "8"
        frm.txtSetPoint.Text = "1"
        ' The approach leaves the force sensor at the set point (1 here), as
        ' HeadControlButtonsMoveTheSimulatedIndenter shows.
        frm.cmdSurfaceApproach.PerformClick()
        ' Scan start is enabled only with the probe on the surface; it is disabled before the
        ' approach and after a stop. This makes every caller fail early if the approach did not
        ' take.
        Assert.True(frm.cmdScanStart.Enabled)
        Return frm
    End Function

    Private Shared Sub CloseWindows()
        ' Plot0 is not closed with the window, so it is hidden here to let the next test begin
        ' with no plot shown. PlotFollowsTheChosenQuantityAndTheReference checks its Visible.
        Plot0.Visible = False
        Global.IBIS2.My.MyProject.Forms.frmDynamic.Close()
    End Sub

    ''' <summary>
    ''' Writes a scan file as the window saves one: the ";" header of the scan conditions, then one
    ''' line of 31 fields per point; E′ (column 16) and the spectra (columns 27 to 30) as given.
    ''' </summary>
    Private Shared Sub WriteScan(ByVal FileName As String, ByVal WaveType As String, ByVal Storage As Single, ByVal Spectra As Func(Of Integer, Single()))
        Dim Lines As New List(Of String)
        ' Semicolon field 2 carries the wave type, which the window compares with its scan
        ' conditions (a "Sine" file fails that check). Field 14 is the control method and field 18
        ' the probe type. Field 7 is empty here, where an averaged file has "Avg:", and field 8 is
        ' where a spring's reference stiffness goes.
        Lines.Add("SD;Time(s);" & WaveType & ";8;10;1;1;;0;0;0;0;0;0;Depth;1;;;Spring;1;1;C;C;0;00:00:00;1;" & Header)
        For Point = 1 To 4
            ' Indices 0 to 30 match the 31 titles of Header. Every field starts as "0", so each
            ' column parses as a number.
            Dim Fields(30) As String
            For Column = 0 To 30
                Fields(Column) = "0"
            Next
            ' The untitled column 0 and the Hz(A), Hz(T), Hz(M), Hz(n) and Hz(E) columns run 0, 1,
            ' 2, 3 over the four points.
            For Each Column In {0, 3, 6, 9, 12, 15}
                Fields(Column) = CStr(Point - 1)
            Next
            ' The E' column, whose value PlotFollowsTheChosenQuantityAndTheReference reads back
            ' from the plot as 7 or 3.
            Fields(16) = CStr(Storage)
            ' Spectra(Point) must return at least four values, written in the order GPP, Ghh,
            ' GPhRe, GPhIm. For example, {4 + Point, 2, 6, 2 + Point} at point 1 gives 5, 2, 6, 3.
            For Column = 0 To 3
                Fields(27 + Column) = CStr(Spectra(Point)(Column))
            Next
            Lines.Add(String.Join(",", Fields))
        Next
        File.WriteAllLines(FileName, Lines)
    End Sub

    ''' <summary>Equal to within 0.01, the precision Single sums of the spectra keep here.</summary>
    Private Shared Sub Near(ByVal Expected As Double, ByVal Actual As Object)
        ' CDbl takes the Single, String or Object cells of garrScanData and label text alike, so
        ' callers can pass cells as they stand.
        Assert.InRange(CDbl(Actual), Expected - 0.01, Expected + 0.01)
    End Sub

    ''' <summary>
    ''' Row 0 is the header line and rows 1 on are the points. Lines are split on commas only, so
    ''' the header's ";" block stays whole in field 0 and callers split it on ";" themselves.
    ''' </summary>
    Private Shared Function Columns(ByVal FileName As String) As String()()
        Return File.ReadAllLines(FileName).Select(Function(Line) Line.Split(","c)).ToArray()
    End Function

    <Fact>
    Public Sub ScanOfTwoAveragesSavesScnFilesWhoseModulusColumnsFollowTheSimulatedModuli()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Try
                           Dim frm = SpringOnSurface(50, 5)
                           ' Two averages give scans 000 and 001, then their mean as 002.
                           frm.txtOscillateScanAverages.Text = "2"
                           frm.chkAutoSave.Checked = True
                           frm.cmdScanStart.PerformClick()

                           ' The wave file holds a "WP;type;max frequency" line, then one line per
                           ' point: 2 × 8 = 16 points for an 8 Hz maximum at 1 Hz resolution, so
                           ' 17 lines.
                           Dim Wave = File.ReadAllLines(AppFolder & "ibis.wve")
                           Assert.Equal("WP;Random;8", Wave(0))
                           Assert.Equal(17, Wave.Length)
                           ' Each scan is saved, then their average under the next number.
                           Assert.Equal(Path.Combine(Folder, "Default_002.scn"), Path.GetFullPath(State.TestScanFile))
                           For Each Name In {"Default_000.scn", "Default_001.scn", "Default_002.scn"}
                               Dim Scan = Columns(Path.Combine(Folder, Name))
                               ' The header line plus 16 points.
                               Assert.Equal(17, Scan.Length)
                               Assert.All(Scan, Sub(Line) Assert.Equal(31, Line.Length))
                               ' The averaged file keeps the same conditions head as the single
                               ' scans.
                               Assert.StartsWith("SD;Time(s);Random;8;10;1;1;", Scan(0)(0))
                               Assert.Equal("Depth", Scan(0)(0).Split(";"c)(14))
                               ' The scan spans one period of the slowest frequency, the 1 Hz
                               ' resolution, over N + 1 steps: point 2 is the first harmonic.
                               Assert.InRange(CSng(Scan(2)(3)), 1, 1.1)
                               ' Points 2 to 8 are the positive frequencies below Nyquist.
                               For Point = 2 To 8
                                   ' The 50 and 5 given to SpringOnSurface come back in every
                                   ' saved file, the average included.
                                   Near(50, CSng(Scan(Point)(16)))
                                   Near(5, CSng(Scan(Point)(17)))
                               Next
                           Next
                           ' Only the average marks field 7 of its conditions head.
                           Assert.Equal("Avg:", Columns(Path.Combine(Folder, "Default_002.scn"))(0)(0).Split(";"c)(7))
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ForceControlledScanGivesBackTheSimulatedModuli()
        Behind.Run(Sub()
                       NewFolder()
                       Try
                           ' Asks for force control, with storage 80 and loss 12.
                           Dim frm = SpringOnSurface(80, 12, True)
                           frm.cmdScanStart.PerformClick()
                           Assert.Equal("Force", Test.AcquisitionControlMethod)
                           For Point = 2 To 8
                               ' garrScanData is indexed (column, point), with point 1 at 0 Hz.
                               ' This reads E' and E'' for 1 to 7 Hz from memory, not from a file.
                               ' The 0 Hz check below expects (6400 + 144) / 80 = 81.8.
                               Near(80, CSng(garrScanData(16, Point)))
                               Near(12, CSng(garrScanData(17, Point)))
                           Next
                           ' The 0 Hz bin holds no static force against a zero static depth: the
                           ' spring's static stiffness (E'^2 + E''^2) / E'.
                           Near((80 * 80 + 12 * 12) / 80, CSng(garrScanData(16, 1)))
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub IndenterScanKeepsTheLossModulusInTheTransferFunction()
        Behind.Run(Sub()
                       NewFolder()
                       Try
                           Dim frm = SpringOnSurface(50, 5)
                           ' The probe is changed to an indenter after the approach, so the scan
                           ' runs with Berkovich geometry.
                           frm.cmbProbeType.Text = "Berkovich"
                           frm.cmdScanStart.PerformClick()
                           Assert.Equal("Berkovich", Test.IndenterType)
                           ' The contact stiffness is 2 beta E* sqrt(A / pi), storage plus i loss, so
                           ' TF Im / TF Re is E*'' / E*'.
                           Dim Composite = Function(E As Double) 1 / ((1 - Test.SpecimenPoissonsRatio ^ 2) / E + (1 - Test.IndenterPoissonsRatio ^ 2) / Test.IndenterModulus)
                           For Point = 2 To 8
                               ' Column 8 over column 7 is TF Im over TF Re.
                               Near(Composite(5) / Composite(50), CSng(garrScanData(8, Point)) / CSng(garrScanData(7, Point)))
                           Next
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub LongScanShowsTheCircularTimerCountingOnTheWindowsThread()
        Behind.Run(Sub()
                       NewFolder()
                       Dim Seen As New List(Of String)
                       ' Tick is raised on this thread, so it fires during the scan only while the
                       ' scan lets the thread handle messages. Every 100 ms it records the
                       ' progress label, but only while the timer form is visible.
                       Dim Watch As New Timer With {.Interval = 100}
                       AddHandler Watch.Tick, Sub()
                                                  ' The default instance of this thread: the one the user sees.
                                                  Dim Shown = Global.IBIS2.My.MyProject.Forms.frmCircularTimer
                                                  If Shown.Visible Then Seen.Add(Shown.lblProgress.Text)
                                              End Sub
                       Try
                           Dim frm = SpringOnSurface(50, 5)
                           ' A slowest frequency of 0.4 Hz, as a scan file may carry: a 2.5 s period.
                           Test.OscillateMinFrequency = 0.4
                           Watch.Start()
                           frm.cmdScanStart.PerformClick()
                           Watch.Stop()
                           ' Distinct keeps first-seen order, so the label must show 0 s and then
                           ' 1 s, and nothing else, during the 2.5 s scan.
                           Assert.Equal({"Scanning 0 of 2.5 sec", "Scanning 1 of 2.5 sec"}, Seen.Distinct().ToArray())
                           ' The timer form is hidden again once the scan returns.
                           Assert.False(Global.IBIS2.My.MyProject.Forms.frmCircularTimer.Visible)
                       Finally
                           Watch.Dispose()
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ScanIsRefusedWhenTheEqualisingReferenceWasTakenWithAnotherWave()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       ' The reference is written with a Sine wave, while SpringOnSurface scans
                       ' with Random.
                       WriteScan(Path.Combine(Folder, "sine.scn"), "Sine", 1, Function(Point) {1, 1, 1, 0})
                       Try
                           Dim frm = SpringOnSurface(50, 5)
                           frm.chkAutoSave.Checked = True
                           ' Queued before the browse button that reads it.
                           Files.Enqueue(Path.Combine(Folder, "sine.scn"))
                           frm.cmdBrowseDynamicReferenceFile.PerformClick()
                           frm.chkEqualise.Checked = True
                           frm.cmdScanStart.PerformClick()
                           ' Exactly these two messages, in this order.
                           Assert.Equal({"Wave type of reference file is incompatible with scan conditions.",
                                         "Reference file is incompatible with scan conditions. "}, Messages)
                           ' The scan is refused before anything is saved, even with auto save on.
                           Assert.Empty(Directory.GetFiles(Folder, "Default_*.scn"))
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub HeadControlButtonsMoveTheSimulatedIndenter()
        Behind.Run(Sub()
                       NewFolder()
                       Try
                           Dim frm = OpenWindow()
                           ' With the probe off the surface, a scan cannot start.
                           Assert.False(frm.cmdScanStart.Enabled)
                           frm.txtSetPoint.Text = "1"
                           frm.cmdSurfaceApproach.PerformClick()
                           Assert.Equal("Surface", State.IndenterPosition)
                           Assert.Equal(1, ForceSensor.ValuePresent)
                           Assert.Equal("Probe position: Surface", frm.lblProgress.Text)
                           Assert.True(frm.cmdScanStart.Enabled)
                           Assert.False(frm.cmdSurfaceApproach.Enabled)

                           frm.txtSetPoint.Text = "5"
                           ' On the surface, Set force moves the force to the new set point, 5.
                           frm.cmdSetForce.PerformClick()
                           Assert.Equal(5, ForceSensor.ValuePresent)

                           frm.cmdActuatorStop.PerformClick()
                           ' Stop undoes the approach: force 0, scan disabled, approach enabled
                           ' again.
                           Assert.Equal("WorkingD", State.IndenterPosition)
                           Assert.Equal(0, ForceSensor.ValuePresent)
                           Assert.False(frm.cmdScanStart.Enabled)
                           Assert.True(frm.cmdSurfaceApproach.Enabled)
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub MemsControlOnTheSurfaceKeepsItsOwnOptionWithoutComplaint()
        Behind.Run(Sub()
                       NewFolder()
                       Try
                           ' ME is added to the licence used elsewhere, so that MEMS control is
                           ' offered.
                           Setup.SoftwareLicence = "DC ME N"
                           Dim frm = OpenWindow()
                           frm.optMEMSControl.Checked = True
                           frm.txtSetPoint.Text = "1"
                           frm.cmdSurfaceApproach.PerformClick()
                           Assert.Equal("Surface", State.IndenterPosition)
                           ' The approach leaves the chosen option and the acquisition method as
                           ' they were.
                           Assert.True(frm.optMEMSControl.Checked)
                           Assert.Equal("MEMS", Test.AcquisitionControlMethod)
                           Assert.DoesNotContain(Messages, Function(Text) Text.Contains("Not available"))
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub OpeningTwoScanFilesSavesTheirMeanAndItsTransferFunction()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       ' The two files average to {6 + Point, 4, 8, 3 + Point}. For example, point
                       ' 1 gives (5 + 9) / 2 = 7 for GPP.
                       WriteScan(Path.Combine(Folder, "a_000.scn"), "Random", 1, Function(Point) {4 + Point, 2, 6, 2 + Point})
                       WriteScan(Path.Combine(Folder, "a_001.scn"), "Random", 1, Function(Point) {8 + Point, 6, 10, 4 + Point})
                       Try
                           Dim frm = OpenWindow()
                           frm.chkAutoSave.Checked = True
                           ' Both names go in one string, each quoted and separated by a space, as
                           ' a multiple selection.
                           Files.Enqueue("""" & Path.Combine(Folder, "a_000.scn") & """ """ & Path.Combine(Folder, "a_001.scn") & """")
                           frm.cmdOpen.PerformClick()

                           Dim Mean = Columns(Path.Combine(Folder, "a_002.scn"))
                           Assert.Equal("Avg:", Mean(0)(0).Split(";"c)(7))
                           For Point = 1 To 4
                               Assert.Equal({6 + Point, 4, 8, 3 + Point}, Mean(Point).Skip(27).Select(Function(Value) CSng(Value)).ToArray())
                               ' The transfer function of the mean spectra: cross spectrum over Ghh.
                               Near(2, CSng(Mean(Point)(7)))
                               ' TF Im = GPhIm / Ghh, e.g. (3 + 1) / 4 = 1 at point 1.
                               Near((3 + Point) / 4, CSng(Mean(Point)(8)))
                           Next

                           ' Spectra whose depth holds nothing give a zero transfer function.
                           WriteScan(Path.Combine(Folder, "b_000.scn"), "Random", 1, Function(Point) {4, 0, 0, 0})
                           ' Here Ghh is 0 in every point, so the transfer function would divide
                           ' by zero.
                           WriteScan(Path.Combine(Folder, "b_001.scn"), "Random", 1, Function(Point) {4, 0, 0, 0})
                           Files.Enqueue("""" & Path.Combine(Folder, "b_000.scn") & """ """ & Path.Combine(Folder, "b_001.scn") & """")
                           frm.cmdOpen.PerformClick()
                           ' Skip(1) passes over the header. Every point must hold "0" in TF Re
                           ' and TF Im, not an infinity or NaN.
                           Assert.All(Columns(Path.Combine(Folder, "b_002.scn")).Skip(1), Sub(Line) Assert.Equal({"0", "0"}, {Line(7), Line(8)}))
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub SpringScanSavedAsReferenceEqualisesTheNextScansTransferFunction()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Try
                           Dim frm = SpringOnSurface(50, 5)
                           ' A scan of the 50/5 spring, kept in memory to be saved as the
                           ' reference.
                           frm.cmdScanStart.PerformClick()
                           Files.Enqueue(Path.Combine(Folder, "spring.scn"))
                           frm.cmdSave.PerformClick()
                           ' A spring stores its stiffness at 0 Hz as the reference's real term.
                           Assert.StartsWith("Note: 0Hz Spring reference stiffness: ", Messages.Single())
                           ' The reference stiffness is written in field 8 of the saved conditions
                           ' head and should be about E', 50.
                           Near(50, CSng(Columns(Path.Combine(Folder, "spring.scn"))(0)(0).Split(";"c)(8)))

                           ' Only the storage modulus changes, so the next 1 Hz point should read
                           ' about 100 + 5i.
                           Test.SpecimenElasticModulus = 100
                           frm.cmdScanStart.PerformClick()
                           ' For a spring, TF Re and TF Im carry the storage and loss moduli
                           ' directly.
                           Near(100, CSng(garrScanData(7, 2)))
                           Near(5, CSng(garrScanData(8, 2)))

                           Files.Enqueue(Path.Combine(Folder, "spring.scn"))
                           frm.cmdBrowseDynamicReferenceFile.PerformClick()
                           ' Loading the saved file shows its 0 Hz stiffness as the reference's
                           ' real part.
                           Near(50, frm.lblRefTransReal.Text)
                           frm.chkEqualise.Checked = True
                           ' Recalculating with Equalise divides the scan's TF by the reference's
                           ' TF and multiplies by the reference stiffness.
                           frm.cmdCalculate.PerformClick()
                           ' (100 + 5i) / (50 + 5i) * 50
                           For Point = 2 To 8
                               ' 50 × 5025 / 2525 ≈ 99.50.
                               Near(50 * (100 * 50 + 5 * 5) / (50 * 50 + 5 * 5), CSng(garrScanData(7, Point)))
                               ' 50 × (250 − 500) / 2525 ≈ −4.95.
                               Near(50 * (5 * 50 - 100 * 5) / (50 * 50 + 5 * 5), CSng(garrScanData(8, Point)))
                               ' |TF| and tan d are those of the referenced parts.
                               Near(Math.Sqrt(CSng(garrScanData(7, Point)) ^ 2 + CSng(garrScanData(8, Point)) ^ 2), garrScanData(10, Point))
                               Near(CSng(garrScanData(8, Point)) / CSng(garrScanData(7, Point)), garrScanData(11, Point))
                           Next
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub EnterInATextBoxKeepsTheWindowOpenAndACancelledOpenRestartsTheInstrumentTimer()
        Behind.Run(Sub()
                       Try
                           Dim frm = OpenWindow()
                           frm.txtSetPoint.Focus()
                           ' &H100 is WM_KEYDOWN. PreProcessMessage runs Enter through the box's
                           ' key preprocessing as a real key press would, and the window must
                           ' still be shown afterwards.
                           Dim Enter = Message.Create(frm.txtSetPoint.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
                           frm.txtSetPoint.PreProcessMessage(Enter)
                           Assert.True(frm.Visible)

                           ' No file is queued for this open, and it must end with no message and
                           ' the main menu's instrument timer running.
                           frm.cmdOpen.PerformClick()
                           Assert.Empty(Messages)
                           Assert.True(Global.IBIS2.My.MyProject.Forms.frmMainMenu.tmrInstrument.Enabled)
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ListedMaximumFrequencyIsKeptWhenTheChoicesAreRebuilt()
        Behind.Run(Sub()
                       Try
                           Dim frm = OpenWindow()
                           ' Hi-res changes the listed maximum frequencies, and 89.6 is then
                           ' chosen from them.
                           frm.chkHiRes.Checked = True
                           frm.cmbOscillateMaxFrequency.Text = "89.6"
                           ' Changing the wave type rebuilds the list, and the chosen 89.6 must
                           ' survive that.
                           frm.cmbOscillateWaveType.Text = "Triangle"
                           Assert.Equal("89.6", frm.cmbOscillateMaxFrequency.Text)
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub SavingAScanOfAnotherProbeSaysSoAndACancelledSaveForgetsTheScanName()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       ' The scan file carries E' 7 and four points.
                       WriteScan(Path.Combine(Folder, "s_000.scn"), "Random", 7, Function(Point) {1, 1, 1, 0})
                       Try
                           Dim frm = OpenWindow()
                           Files.Enqueue(Path.Combine(Folder, "s_000.scn"))
                           frm.cmdOpen.PerformClick()
                           ' The probe type is changed from the file's Spring to another probe
                           ' before saving.
                           frm.cmbProbeType.Text = "Other"
                           Files.Enqueue(Path.Combine(Folder, "copy.scn"))
                           frm.cmdSave.PerformClick()
                           Assert.EndsWith("copy.scn saved.", Messages.Single())
                           Dim Copy = Columns(Path.Combine(Folder, "copy.scn"))
                           ' Field 18 of the saved conditions head takes the probe chosen in the
                           ' window.
                           Assert.Equal("Other", Copy(0)(0).Split(";"c)(18))
                           ' The header plus the four points of the opened file.
                           Assert.Equal(5, Copy.Length)

                           ' No name is queued for this save. The scan name is cleared and the log
                           ' name set back.
                           frm.cmdSave.PerformClick()
                           Assert.Equal("", State.TestScanFile)
                           Assert.Equal("IBIS.log", State.TestLogFile)
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub CancelledOpenKeepsTheScanInTheWindow()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       WriteScan(Path.Combine(Folder, "s_000.scn"), "Random", 7, Function(Point) {1, 1, 1, 0})
                       Try
                           ' The scan was taken under depth control (licence DC).
                           Setup.SoftwareLicence = "DC N"
                           Dim frm = OpenWindow()
                           Files.Enqueue(Path.Combine(Folder, "s_000.scn"))
                           frm.cmdOpen.PerformClick()
                           ' Marks a cell so the test can tell whether the second open replaced
                           ' the data.
                           garrScanData(16, 1) = "9"
                           Messages.Clear()
                           ' No file is queued for this open.
                           frm.cmdOpen.PerformClick()
                           Assert.Empty(Messages)
                           Assert.Equal("9", garrScanData(16, 1))
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlotFollowsTheChosenQuantityAndTheReference()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       WriteScan(Path.Combine(Folder, "s_000.scn"), "Random", 7, Function(Point) {1, 1, 1, 0})
                       WriteScan(Path.Combine(Folder, "r_000.scn"), "Random", 3, Function(Point) {1, 1, 1, 0})
                       Try
                           Dim frm = OpenWindow()
                           Files.Enqueue(Path.Combine(Folder, "s_000.scn"))
                           frm.cmdOpen.PerformClick()
                           Files.Enqueue(Path.Combine(Folder, "r_000.scn"))
                           frm.cmdBrowseDynamicReferenceFile.PerformClick()

                           ' The first click shows the plot, with time against P by default.
                           frm.cmdPlot.PerformClick()
                           Assert.True(Plot0.Visible)
                           Assert.Equal("Time(s)", Plot0.XAxisTitle)
                           Assert.Equal("P", Plot0.YAxisTitle)
                           frm.optEStorage.Checked = True
                           Assert.Equal("Hz(E)", Plot0.XAxisTitle)
                           Assert.Equal("E' (GPa)", Plot0.YAxisTitle)
                           ' The 7 written as E' into s_000.scn.
                           Assert.Equal(7, CSng(Plot0.PlotDataArray(2, 1, 0)))
                           ' A click on Ref plots the reference scan instead.
                           frm.chkReference.CheckState = CheckState.Checked
                           ' Now the 3 of the reference file r_000.scn.
                           Assert.Equal(3, CSng(Plot0.PlotDataArray(2, 1, 0)))
                           frm.optTanD.Checked = True
                           Assert.Equal("tan d", Plot0.YAxisTitle)
                           ' A second click hides the plot.
                           frm.cmdPlot.PerformClick()
                           Assert.False(Plot0.Visible)
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub AreaFunctionPickerReadsTheTableAndWarnsOfOneForAnotherProbe()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       For Each Kind In {"SP", "BE"}
                           ' Each area function file has a header line, then two rows of hc, raw
                           ' and fitted A/Ai, dPdh/E/b and tip radius.
                           File.WriteAllLines(Path.Combine(Folder, Kind & ".afn"), {"AF;" & Kind & ";;;;,hc,A/Ai(Raw),A/Ai(Fitted),dPdh/E/b,Tip radius", ",0.1,1.5,1.25,0,0", ",1,1.1,1.05,0,0"})
                       Next
                       Try
                           Dim frm = OpenWindow()
                           frm.cmbProbeType.Text = "Spring"
                           Files.Enqueue(Path.Combine(Folder, "SP.afn"))
                           frm.cmdBrowseAreaFunctionFile.PerformClick()
                           ' The separators are normalised and the path resolved, so the stored
                           ' name compares with the full path.
                           Assert.Equal(Path.Combine(Folder, "SP.afn"), Path.GetFullPath(Test.AreaFunctionFile.Replace("\", "/")))
                           ' Column 3 of row 1 is the fitted A/Ai of the first row, 1.25.
                           Assert.Equal(1.25, CSng(garrAreaFunction(3, 1)))
                           Assert.Empty(Messages)

                           Files.Enqueue(Path.Combine(Folder, "BE.afn"))
                           frm.cmdBrowseAreaFunctionFile.PerformClick()
                           ' A BE table chosen while the probe is Spring raises one warning, yet
                           ' the file is still taken.
                           Assert.StartsWith("Incorrect area function selection.", Messages.Single())
                           Assert.EndsWith("BE.afn", Test.AreaFunctionFile)
                       Finally
                           CloseWindows()
                       End Try
                   End Sub)
    End Sub
End Class
