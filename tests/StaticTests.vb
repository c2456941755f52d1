''' <summary>
''' Static indentation testing on frmStatic, behind the registration check, in the
''' program's simulation under force control.
''' </summary>
Public Class StaticTests

    ''' <summary>A fresh folder for the files a test makes, ending with "/".</summary>
    ' Presses Start, and Stop once the first indent has made contact (the log is cleared to watch
    ' this run only); tells whether Stop was pressed.
    Friend Shared Function StoppedAtFirstContact(StartButton As Button, StopButton As Button) As Boolean
        Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Clear()
        Dim Pressed As Boolean = False
        Dim Watch As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler Watch.Tick, Sub()
                                   If Not Pressed And Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Text.Contains("Logging data for IC") Then
                                       Pressed = True
                                       StopButton.PerformClick()
                                   End If
                               End Sub
        Watch.Enabled = True
        StartButton.PerformClick()
        Watch.Dispose()
        Return Pressed
    End Function

    Friend Shared Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "static" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>Opens frmStatic as the main menu's Static button does, with the nanoindentation licence.</summary>
    Friend Shared Function OpenStatic() As frmStatic
        Setup.SoftwareLicence = "N"
        Global.IBIS2.My.MyProject.Forms.frmStatic.Show()
        Return Global.IBIS2.My.MyProject.Forms.frmStatic
    End Function

    ''' <summary>A short test typed into the form: two increments to 1 mN, a 0.2 s hold, two decrements to 10%.</summary>
    Friend Shared Sub EnterShortTest(ByVal Frm As frmStatic, ByVal PointsPerLine As Integer)
        Frm.txtAcquisitionInitialContactForce.Text = "0.1"
        Frm.txtAcquisitionNumberOfIncrements.Text = "2"
        Frm.txtAcquisitionMaximum.Text = "1"
        Frm.txtAcquisitionHoldAtMaximum.Text = "0.2"
        Frm.txtAcquisitionPointsAtMaximum.Text = "1"
        Frm.txtAcquisitionNumberOfDecrements.Text = "2"
        Frm.txtAcquisitionPercentUnload.Text = "10"
        Frm.optLine.Checked = True
        Frm.txtPositionPerLine.Text = CStr(PointsPerLine)
        Frm.txtPositionInterval.Text = "10"
    End Sub

    ''' <summary>Saves the form's parameters through its Save button under the given name.</summary>
    Friend Shared Sub SaveAs(ByVal Frm As frmStatic, ByVal FileName As String)
        Files.Enqueue(FileName)
        Frm.cmdSave.PerformClick()
    End Sub

    ''' <summary>The rows of a comma-separated file, split into fields.</summary>
    Friend Shared Function Rows(ByVal FileName As String) As String()()
        Return File.ReadAllLines(FileName).Where(Function(L) L <> "").Select(Function(L) L.Split(","c)).ToArray()
    End Function

    <Fact>
    Public Sub ScheduledTestOverTwoPointsWritesADataFilePerIndentWithTheScriptsPhasesAndSetpoints()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       Dim Frm As frmStatic = OpenStatic()
                       EnterShortTest(Frm, 2)
                       SaveAs(Frm, Folder & "Run.tst")

                       Frm.cmdStaticTest.PerformClick()

                       Assert.Contains("Test completed.", Messages)
                       ' The script the test generated: a header, then label, hold, load fraction, displacement.
                       Dim Script As String()() = Rows(AppFolder & "Ibis.scp").Skip(1).ToArray()
                       Assert.Equal({"IC", "Loading", "Max Hold", "Maximum", "Unloading", "Unloading"}, Script.Select(Function(S) S(0)))
                       For Each DataFile In {"Run.000", "Run.001"}
                           Dim Data As String()() = Rows(Folder & DataFile)
                           ' Row 0 is the ";" header record; every row has 31 columns.
                           Assert.StartsWith("TD;" & DataFile & ";", Data(0)(0))
                           Assert.All(Data, Sub(R) Assert.Equal(31, R.Length))
                           ' One reading a script line, in its phase, at the setpoint fraction x (maximum - contact) + contact.
                           Assert.Equal(Script.Select(Function(S) S(0)), Data.Skip(1).Select(Function(R) R(0)))
                           For i = 0 To Script.Length - 1
                               Assert.Equal(Val(Script(i)(2)) * (1 - 0.1) + 0.1, Val(Data(i + 1)(2)), 4)
                           Next
                       Next
                       Assert.False(File.Exists(Folder & "Run.002"))
                       ' The map lists both points, each marked done (0).
                       Dim Map As String()() = Rows(AppFolder & "Ibis.map")
                       Assert.Equal({"0", "0"}, Map.Skip(1).Select(Function(R) R(5)))
                       Dim Log As String = File.ReadAllText(Folder & "Run.log")
                       Assert.Contains("Writing Run.000", Log)
                       Assert.Contains("Writing Run.001", Log)
                       Assert.Contains("Completed at", Log)
                       ' Appended after Run.998, the first point takes the last number, 999; the second
                       ' point would need a 1000th file, so it is not indented at all.
                       File.WriteAllText(Folder & "Run.998", "")
                       Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Clear()
                       Answers.Enqueue("cmdYes")
                       Frm.cmdStaticTest.PerformClick()
                       Assert.True(File.Exists(Folder & "Run.999"))
                       Assert.Contains("File limit exceeded", Messages)
                       Assert.DoesNotContain("Indentation No.: 2", Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Text)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub UnloadingOnIncrementsHoldsAfterEachPartialUnloadAndLogsTheHoldTimes()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       Dim Frm As frmStatic = OpenStatic()
                       EnterShortTest(Frm, 1)
                       Frm.chkAcquisitionUnloadOnIncrements.Checked = True
                       Frm.txtAcquisitionHoldAtMinimum.Text = "0.4"
                       Frm.txtAcquisitionPointsAtMinimum.Text = "1"
                       SaveAs(Frm, Folder & "Run.tst")
                       Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Clear()

                       Frm.cmdStaticTest.PerformClick()

                       ' Every script line gives its reading, the partial unload hold too, one point each.
                       Dim Script As String()() = Rows(AppFolder & "Ibis.scp").Skip(1).ToArray()
                       Assert.Contains("Partial Unload Hold", Script.Select(Function(S) S(0)))
                       Assert.Equal(Script.Select(Function(S) S(0)), Rows(Folder & "Run.000").Skip(1).Select(Function(R) R(0)))
                       ' A 0.2 s hold at one point is logged at its end, 0.2 s.
                       Dim Activity As String = Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Text
                       Assert.Contains("Partial Hold at 0.2s at", Activity)
                       Assert.Contains("Max Hold at 0.2s at", Activity)
                       ' The estimate counts the holds of the indent: 0.2 s + 0.4 s, at least a second.
                       Assert.NotEqual("00:00:00", Frm.lblEstimatedTimeForTest.Text)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheIndentAndTheRestOfTheLayout()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       Dim Frm As frmStatic = OpenStatic()
                       EnterShortTest(Frm, 2)
                       SaveAs(Frm, Folder & "Run.tst")
                       Assert.True(StoppedAtFirstContact(Frm.cmdStaticTest, Frm.cmdTestStop))
                       Assert.Contains("Test CANCELLED.", Messages)
                       Assert.Empty(Directory.GetFiles(Folder, "Run.0*"))
                       ' The first point is marked failed (1); the second was never reached.
                       Dim Map As String()() = Rows(AppFolder & "Ibis.map")
                       Assert.Equal({"1", "0"}, Map.Skip(1).Select(Function(R) R(5)))
                       Dim Activity As String = Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Text
                       Assert.Contains("Indentation No.: 1", Activity)
                       Assert.DoesNotContain("Indentation No.: 2", Activity)
                       Assert.Contains("Run.tst Cancelled.", File.ReadAllText(Folder & "Run.log"))
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub EditedParametersAreSavedWithTheDataFilesAndReadBack()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       Dim Frm As frmStatic = OpenStatic()
                       Frm.txtDetailTitle.Text = "Silica run"
                       Frm.txtAcquisitionMaximum.Text = "7.5"
                       Frm.txtAcquisitionNumberOfIncrements.Text = "4"
                       Frm.cmdTabAcquisition.PerformClick()
                       Frm.chkForceRangeHigh.CheckState = CheckState.Checked
                       Frm.optArea.Checked = True
                       Frm.cmbPositionRecordedPosition.Text = "Accumulated"
                       ' A scratch traverse typed before any velocity is kept.
                       Frm.txtScratchVelocity.Text = ""
                       Frm.txtScratchTraverse.Text = "250"
                       Assert.Equal(250!, Test.ScratchTraverse)
                       SaveAs(Frm, Folder & "A.tst")
                       Assert.Equal(Folder & "A.tst", State.TestParameterFile)
                       Assert.True(File.Exists(Folder & "A.tst"))
                       ' A data file of an earlier test on A goes along when the parameters are saved under a new name.
                       File.WriteAllText(Folder & "A.000", "TD;A.000;0,t (sec),P (raw)" & vbCrLf & "IC,0,0.1" & vbCrLf)
                       Answers.Enqueue("cmdYes")
                       SaveAs(Frm, Folder & "B.tst")

                       Assert.Contains("Copy 1 data files also ?", Messages)
                       Assert.Equal(Folder & "B.tst", State.TestParameterFile)
                       Assert.StartsWith("TD;B.000;", File.ReadAllLines(Folder & "B.000")(0))
                       Frm.Close()
                       ReadTestParameters(AppFolder & "Default.tst", False)
                       ReadTestParameters(Folder & "B.tst", False)
                       Assert.Equal("Silica run", Test.DetailTitle)
                       Assert.Equal(7.5!, Test.AcquisitionMaximum)
                       Assert.Equal(4, Test.AcquisitionNumberOfIncrements)
                       Assert.Equal(ForceSensor.RangeMultiplierB, Test.AcquisitionForceRangeSwitch)
                       Assert.Equal("Area", Test.PositionMethod)
                       ' The window opened on the file shows the recorded position the file holds.
                       Assert.Equal("Accumulated", OpenStatic().cmbPositionRecordedPosition.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ChosenAreaFunctionIsReadAndCheckedAndAChosenScriptDrivesTheTest()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       ' An area function in the older layout: hc, fitted, raw, and the type in the fourth header cell.
                       File.WriteAllText(Folder & "old.afn", "hc,A/Ai fit,A/Ai raw,BE;1;2;3;4" & vbCrLf & "0.1,1.5,1.4,0" & vbCrLf & "0.2,1.2,1.1,0" & vbCrLf)
                       File.WriteAllText(Folder & "sphere.afn", "AF;SP;1;;2;3;,hc,A/Ai(Raw),A/Ai(Fitted),dPdh/E/b,Tip radius" & vbCrLf & ",0.1,1,1,0,0" & vbCrLf)
                       File.WriteAllText(Folder & "user.scp", "Label,Time,Load,Displacement" & vbCrLf & "IC,0,0,0" & vbCrLf & "Loading,0,0.4,0" & vbCrLf & "Maximum,0,1,0" & vbCrLf & "Unloading,0 ,0.2,0" & vbCrLf)
                       Dim Frm As frmStatic = OpenStatic()
                       EnterShortTest(Frm, 1)
                       SaveAs(Frm, Folder & "Run.tst")
                       Frm.cmdTabAcquisition.PerformClick()
                       Frm.chkInstrumentAdvancedUser.CheckState = CheckState.Checked

                       Files.Enqueue(Folder & "old.afn")
                       Frm.cmdBrowseAreaFunctionFile.PerformClick()
                       ' Brought to the current layout, each field one place on (the tip in field 4), and its
                       ' Berkovich type fits the indenter: no warning.
                       Assert.Equal("AF;BE;1;2;3;4;", garrAreaFunction(0, 0))
                       Assert.Equal({0.1!, 1.4!, 1.5!}, {garrAreaFunction(1, 1), garrAreaFunction(2, 1), garrAreaFunction(3, 1)})
                       Assert.Empty(Messages)
                       Assert.EndsWith("old.afn", Test.AreaFunctionFile)
                       Files.Enqueue(Folder & "sphere.afn")
                       Frm.cmdBrowseAreaFunctionFile.PerformClick()
                       Assert.StartsWith("Incorrect area function selection.", Messages.Single())
                       Messages.Clear()

                       Files.Enqueue(Folder & "user.scp")
                       Frm.cmdBrowseAcquisitionScriptFile.PerformClick()
                       Assert.EndsWith("user.scp", Test.AcquisitionScriptFile)
                       Answers.Enqueue("cmdYes")
                       Frm.cmdStaticTest.PerformClick()

                       Assert.StartsWith("Process user script file?", Messages(0))
                       ' The script's own steps set the test: two increments, one decrement.
                       Assert.Equal(2, Test.AcquisitionNumberOfIncrements)
                       Assert.Equal(1, Test.AcquisitionNumberOfDecrements)
                       Dim Data As String()() = Rows(Folder & "Run.000")
                       Assert.Equal({"IC", "Loading", "Maximum", "Unloading"}, Data.Skip(1).Select(Function(R) R(0)))
                       Assert.Equal({0.1, 0.46, 1.0, 0.28}, Data.Skip(1).Select(Function(R) Math.Round(Val(R(2)), 4)))

                       ' Choosing the program's own script clears the choice.
                       File.WriteAllText(Folder & "Ibis.scp", "")
                       Files.Enqueue(Folder & "Ibis.scp")
                       Frm.cmdBrowseAcquisitionScriptFile.PerformClick()
                       Assert.Equal("", Test.AcquisitionScriptFile)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub LayoutIsListedSavedExtendedAndWalked()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       Dim Frm As frmStatic = OpenStatic()
                       Frm.cmdTabPosition.PerformClick()
                       Frm.cmdPlot.PerformClick()
                       Frm.txtPositionInterval.Text = "10"
                       Frm.txtPositionPerLine.Text = "2"
                       Frm.cmbPositionDirection.Text = "Back"
                       Frm.optArea.Checked = True
                       ' Four points in two lines, listed under a header, plotted and saved to Ibis.map.
                       Assert.Equal(5, Frm.txtMap.Lines.Count(Function(L) L <> ""))
                       Assert.Equal(4, UBound(Plot0.PlotDataArray, 2))
                       Assert.Equal(4, Rows(AppFolder & "Ibis.map").Length - 1)
                       Assert.Equal(AppFolder & "Ibis.map", Test.PositionMapFile.Replace("\", "/"))

                       ' A map file of two points, the last at 2 mN.
                       File.WriteAllText(Folder & "points.map", "MD;No,X,Y,Z,Force,-" & vbCrLf & "0,0,0,0,1,0" & vbCrLf & "1,20,0,0,2,0" & vbCrLf)
                       Files.Enqueue(Folder & "points.map")
                       Frm.cmdBrowsePositionMapFile.PerformClick()
                       Assert.True(Frm.optMap.Checked)
                       Assert.Equal("2", Frm.txtMapFileForce.Text)
                       Assert.Equal(3, Frm.txtMap.Lines.Count(Function(L) L <> ""))

                       ' The stage is moved to (20, 40); adding it in two steps adds the midpoint and the point itself.
                       MoveStage("Y", 40, AxisParameters(StageToAxis("Y")).ServoTime, False, True, False, True)
                       MoveStage("X", 20, AxisParameters(StageToAxis("X")).ServoTime, False, True, False, True)
                       Frm.txtMapFileSubdivideSteps.Text = "2"
                       Frm.txtMapFileForce.Text = "3"
                       Frm.cmdMapFileAddPoint.PerformClick()
                       Dim Map As String()() = Rows(Folder & "points.map")
                       Assert.Equal({"2,20,20,0,3,0", "3,20,40,0,3,0"}, Map.Skip(3).Select(Function(R) String.Join(",", R)))
                       Assert.Equal(5, Frm.txtMap.Lines.Count(Function(L) L <> ""))

                       ' The review walks the stage through the four points, keeping the present zero.
                       Answers.Enqueue("cmdNo")
                       Frm.cmdReview.PerformClick()
                       Assert.StartsWith("Stage position is not zero.", Messages(0))
                       Assert.StartsWith("About to move stage according to Map", Messages(1))
                       ' The prompt names the next point by its X, Y and Z, not its force.
                       Assert.Contains("Next position is: (20,0,0)", Messages(2))
                       Assert.Equal("Review Map completed. ", Messages.Last())
                       Assert.Equal(20.0!, State.CurrentX, 1)
                       Assert.Equal(40.0!, State.CurrentY, 1)
                       Assert.Equal("3.00", Frm.txtMapFileForce.Text)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AOnePointMapShowsItsForceAndIsReviewed()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       Dim Frm As frmStatic = OpenStatic()
                       Frm.cmdTabPosition.PerformClick()
                       File.WriteAllText(Folder & "one.map", "MD;No,X,Y,Z,Force,-" & vbCrLf & "0,5,0,0,3,0" & vbCrLf)
                       Files.Enqueue(Folder & "one.map")
                       Frm.cmdBrowsePositionMapFile.PerformClick()
                       Assert.Equal("3", Frm.txtMapFileForce.Text)
                       Frm.cmdReview.PerformClick()
                       Assert.Equal("Review Map completed. ", Messages.Last())
                       Assert.Equal(5.0!, State.CurrentX, 1)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub ProjectedCurveFollowsTheIndentersAnalyticDepthAndIsPlotted()
        Behind.Run(Sub()
                       Dim Frm As frmStatic = OpenStatic()
                       Frm.txtAcquisitionMaximum.Text = "10"
                       Frm.txtAcquisitionNumberOfIncrements.Text = "4"
                       Frm.cmdPlot.PerformClick()
                       Frm.cmdCalcIndent.PerformClick()

                       ' Berkovich on fused silica (H 9 GPa, E 72 GPa, v 0.17; diamond 1141 GPa, 0.07; eta 0.75) at 10 mN:
                       ' contact depth sqrt(P/H / (3 sqrt3 tan^2 65.3)) plus sqrt(P) eta sqrt(pi H) / (2 E*).
                       Dim Er As Double = 1 / ((1 - 0.17 ^ 2) / 72 + (1 - 0.07 ^ 2) / 1141)
                       Dim Depth As Double = Math.Sqrt(10 / 9 / (3 * Math.Sqrt(3) * Math.Tan(65.3 * Math.PI / 180) ^ 2)) + Math.Sqrt(10) * 0.75 * Math.Sqrt(9 * Math.PI) / (2 * Er)
                       Assert.Equal(Depth.ToString("0.000") & " um", Frm.lblMaxProjected.Text)
                       ' Rows: contact, four loading steps, then the decrements; force in row 7, depth in row 8.
                       Assert.Equal("Maximum", garrReadData(0, 5))
                       Assert.Equal(10.0!, CSng(garrReadData(7, 5)), 3)
                       Assert.Equal(Test.AcquisitionNumberOfDecrements + 5, UBound(garrReadData, 2))
                       Assert.True(Plot0.Visible)
                       Assert.Equal(10.0!, Plot0.YAxisMax, 3)
                       Assert.Equal(CSng(Depth), Plot0.XAxisMax, 3)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AMapWithoutPointsCancelsTheTestBeforeAnyIndent()
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       Dim Frm As frmStatic = OpenStatic()
                       Frm.optMap.Checked = True
                       SaveAs(Frm, Folder & "Run.tst")
                       Test.PositionMapFile = ""
                       Frm.cmdStaticTest.PerformClick()
                       Assert.Equal({"No position information in layout file", "Test cancelled."}, Messages)
                       Assert.Empty(Directory.GetFiles(Folder, "Run.0*"))
                       Assert.True(Frm.cmdStaticTest.Enabled)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub LayoutArithmetic()
        Behind.Run(Sub()
                       ' Area, backwards: lines step in X, points along Y; the maximum rises by the delta per point.
                       InitialiseMap("Area", "Back", 2, 10, 1, 0.5, "")
                       Assert.Equal(4, UBound(garrLayout, 2))
                       Dim Points = Enumerable.Range(1, 4).Select(Function(i) $"{garrLayout(1, i)},{garrLayout(2, i)},{garrLayout(4, i)}")
                       Assert.Equal({"0,0,1", "0,10,1.5", "10,0,2", "10,10,2.5"}, Points)
                       Assert.Equal({"MD;No,X,Y,Z,Force,-", "0,0,0,0,1,0", "1,0,10,0,1.5,0", "2,10,0,0,2,0", "3,10,10,0,2.5,0"}, File.ReadAllLines(AppFolder & "Ibis.map").Where(Function(L) L <> ""))
                       ' A line to the left stops after its points.
                       InitialiseMap("Line", "Left", 3, 5, 2, 0, "")
                       Assert.Equal({"0,0", "-5,0", "-10,0"}, Enumerable.Range(1, UBound(garrLayout, 2)).Select(Function(i) $"{garrLayout(1, i)},{garrLayout(2, i)}"))
                       ' A line to the right starts at 0 as well.
                       InitialiseMap("Line", "Right", 3, 7, 2, 0, "")
                       Assert.Equal({"0,0", "7,0", "14,0"}, Enumerable.Range(1, UBound(garrLayout, 2)).Select(Function(i) $"{garrLayout(1, i)},{garrLayout(2, i)}"))
                       ' No points per line: the origin alone.
                       InitialiseMap("Line", "Left", 0, 5, 2, 0, "")
                       Assert.Equal(1, UBound(garrLayout, 2))
                       Assert.Equal("0,0", $"{garrLayout(1, 1)},{garrLayout(2, 1)}")
                   End Sub)
    End Sub

    <Fact>
    Public Sub ScriptGenerationWithPartialUnloadsAndHolds()
        Behind.Run(Sub()
                       Test.AcquisitionControlMethod = "Force"
                       Test.AcquisitionNumberOfIncrements = 2
                       Test.AcquisitionProgression = "Square Root"
                       Test.AcquisitionUnloadOnIncrements = True
                       Test.AcquisitionHoldAtMaximum = 2
                       Test.AcquisitionPointsAtMaximum = 0
                       Test.AcquisitionNumberOfDecrements = 1
                       Test.AcquisitionPercentUnload = 50
                       Test.AcquisitionHoldAtMinimum = 1
                       Test.AcquisitionPointsAtMinimum = 1
                       Dim Lines As Single = LoadScriptFile(My.Application.Info.DirectoryPath & "\Ibis.scp")
                       Dim Script As String() = File.ReadAllLines(AppFolder & "Ibis.scp").Skip(1).ToArray()
                       ' Under force control the progression squares the fraction; each increment holds, unloads
                       ' to the percentage and holds there.
                       Assert.Equal({"IC,0,0,0",
                                     "Partial Hold,2,0.25,0", "Partial Max,0,0.25,0", "Partial Unload,0 ,0.125,0", "Partial Unload Hold,1,0.125,0",
                                     "Max Hold,2,1,0", "Maximum,0,1,0", "Unloading,0 ,0.5,0", "Unload Hold,1,0.5,0"}, Script)
                       Assert.Equal(10.0!, Lines)
                       ' Read back as a chosen script, the partial maximum counts as an increment too.
                       Dim Copy As String = NewFolder() & "partial.scp"
                       File.Copy(AppFolder & "Ibis.scp", Copy)
                       Assert.Equal(10.0!, LoadScriptFile(Copy))
                       Assert.Equal(2, Test.AcquisitionNumberOfIncrements)
                       Assert.Equal(1, Test.AcquisitionNumberOfDecrements)
                   End Sub)
    End Sub

    ' A static test whose script holds 0.6 s at the maximum, with the given creep model.
    Private Shared Function CreepRun(Model As String, Viscosity As Single) As String()()
        Dim Data As String()() = Nothing
        Behind.Run(Sub()
                       Dim Folder As String = NewFolder()
                       File.WriteAllText(Folder & "creep.scp", "Label,Time,Load,Displacement" & vbCrLf & "IC,0,0,0" & vbCrLf & "Loading,0,0.5,0" & vbCrLf & "Max Hold,0.6,1,0" & vbCrLf & "Maximum,0,1,0" & vbCrLf & "Unloading,0 ,1,0" & vbCrLf)
                       Dim Frm As frmStatic = OpenStatic()
                       EnterShortTest(Frm, 1)
                       Frm.txtAcquisitionHoldAtMaximum.Text = "0.6"
                       Frm.txtAcquisitionPointsAtMaximum.Text = "3"
                       Test.CreepModel = Model
                       Test.CreepViscosity1 = Viscosity
                       Test.CreepE2 = 100
                       SaveAs(Frm, Folder & "Run.tst")
                       Frm.cmdTabAcquisition.PerformClick()
                       Frm.chkInstrumentAdvancedUser.CheckState = CheckState.Checked
                       Files.Enqueue(Folder & "creep.scp")
                       Frm.cmdBrowseAcquisitionScriptFile.PerformClick()
                       Answers.Enqueue("cmdYes")
                       Frm.cmdStaticTest.PerformClick()
                       Frm.Close()
                       Data = Rows(Folder & "Run.000")
                   End Sub)
        Return Data
    End Function

    <Fact>
    Public Sub CreepOfTheHoldCarriesIntoTheUnloadingOnce()
        Dim Data As String()() = CreepRun("Maxwell", 10)
        ' Unloading at the maximum force starts where the hold ended: the creep depth reached at
        ' the hold's last reading, not the sum of every reading's creep.
        Dim Hold = Data.Where(Function(R) R(0) = "Max Hold").ToArray()
        Assert.True(Hold.Length > 1)
        Assert.True(Val(Hold.Last()(3)) > Val(Data.First(Function(R) R(0) = "Maximum")(3)))
        Assert.Equal(Val(Hold.Last()(3)), Val(Data.First(Function(R) R(0) = "Unloading")(3)), 4)
    End Sub

    <Fact>
    Public Sub VoigtCreepOfTheHoldLevelsOff()
        ' The hold's clock starts at its first reading. With E2 / viscosity about 50 per second the
        ' Voigt creep has reached its limit by the next, so the later depths stay put; a modulus
        ' taken with a wrong Poisson's ratio let them grow.
        Dim Hold = CreepRun("Voigt-3", 1).Where(Function(R) R(0) = "Max Hold").ToArray()
        Assert.True(Hold.Length > 2)
        Assert.Equal(Val(Hold(1)(3)), Val(Hold.Last()(3)), 4)
    End Sub

    <Fact>
    Public Sub TareReportsValidInSimulationAndFailedWhenStopped()
        Behind.Run(Sub()
                       Assert.Equal("Valid", ForceSensor.Tare("DAC", "C", ForceSensor.TareTolerance, True))
                       Assert.True(ForceSensor.SensorInitialised)
                       ' With hardware, a Stop pending during the trim fails the zero.
                       Setup.InstrumentHardwareFitted = True
                       gblUserCancelled = True
                       Try
                           Assert.Equal("Failed", ForceSensor.Tare("DAC", "C", ForceSensor.TareTolerance, True))
                           Assert.False(ForceSensor.SensorInitialised)
                       Finally
                           Setup.InstrumentHardwareFitted = False
                           gblUserCancelled = False
                       End Try
                   End Sub)
    End Sub

End Class
