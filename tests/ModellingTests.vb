''' <summary>
''' Finite-element modelling (frmModelling), opened from the main menu's Finite Element button with the FE licences
''' granted as Ibis.ini would grant them: open and build models in each format, solve and post-process.
''' </summary>
Public Class ModellingTests

    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Private Shared Function NewFolder() As String
        Dim Folder = Path.Combine(Path.GetTempPath(), "ibis-modelling-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ' Presses a button the way its click reaches the program, whether or not the window showing it is on screen.
    Private Shared Sub Press(ByVal Button As Button)
        GetType(Button).GetMethod("OnClick", Hidden).Invoke(Button, {EventArgs.Empty})
    End Sub

    ' The main menu's Finite Element button, with the licences the window looks for and the FE program last chosen.
    Private Shared Function OpenModelling(ByVal Program As String, Optional ByVal Licence As String = "STT ST7 ASY TXT FEA") As frmModelling
        ' A window a failed test left open goes first.
        Global.IBIS2.My.MyProject.Forms.frmModelling = Nothing
        Setup.SoftwareLicence = Licence
        Setup.FEProgram = Program
        State.FEModelFile = ""
        Press(Global.IBIS2.My.MyProject.Forms.frmMainMenu.cmdFiniteElement)
        Return Global.IBIS2.My.MyProject.Forms.frmModelling
    End Function

    ' Closes the window with its own button, then puts back the instrument window and timer its closing brings back.
    Private Shared Sub CloseModelling(ByVal F As frmModelling)
        F.cmdClose.PerformClick()
        InstrumentTimer("Disabled")
        Global.IBIS2.My.MyProject.Forms.frmInstrument.Visible = False
    End Sub

    Private Shared Function Table(ByVal F As frmModelling, ByVal Name As String) As Object(,)
        Return CType(GetType(frmModelling).GetField(Name, Hidden).GetValue(F), Object(,))
    End Function

    Private Shared Sub Near(ByVal Expected As Double, ByVal Actual As Double)
        Assert.True(Math.Abs(Expected - Actual) <= 0.00001 * Math.Max(1, Math.Abs(Expected)), "expected " & Expected & ", got " & Actual)
    End Sub

    ' Record i of a model table as text, field by field.
    Private Shared Function Record(ByVal T As Object(,), ByVal i As Integer, ParamArray Fields() As Integer) As String
        Return String.Join(",", Fields.Select(Function(f) CStr(Val(T(f, i)))))
    End Function

    ' Builds the model the window opened with, as the user's entries make it, into Folder/Model.<Program>; then opens
    ' the window afresh on the shipped test settings and opens the built file with the Open button.
    Private Shared Function BuildAndReopen(ByVal Program As String, ByVal Folder As String) As frmModelling
        Dim F = OpenModelling(Program)
        Assert.True(F.cmdBuild.Enabled)
        Dim Nodes = Table(F, "Nodes"), Plates = Table(F, "Plates")
        Assert.Equal(25, UBound(Nodes, 2))
        F.txtIndenterLoad.Text = "12.5"
        F.cmbFEIndenterType.Text = "Cone"
        F.txtFEIndenterAngle.Text = "68.5"
        F.txtIndenterFriction.Text = "0.15"
        F.txtSpecimenElasticModulus.Text = "200"
        F.txtSpecimenPoissonsRatio.Text = "0.3"
        F.txtSpecimenYieldStress.Text = "2.5"
        F.txtSpecimenStrainIndex.Text = "1.5"
        F.txtFilmThickness.Text = "0.5"
        F.txtFilmElasticModulus.Text = "400"
        F.txtFilmPoissonsRatio.Text = "0.2"
        F.txtFilmYieldStress.Text = "8"
        F.txtFilmStrainIndex.Text = "0.5"
        F.txtFilmResidualStress.Text = "0.1"
        Dim IndenterModulus = Test.IndenterModulus, IndenterPoissonsRatio = Test.IndenterPoissonsRatio
        Files.Enqueue(Path.Combine(Folder, "Model." & Program))
        F.cmdBuild.PerformClick()
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Error creating"))
        Assert.True(File.Exists(Path.Combine(Folder, "Model.scp")))
        CloseModelling(F)

        ReadTestParameters(State.TestParameterFile, True)
        ' The test file holds no film strain index: the opened model alone gives it.
        Test.FilmStrainIndex = 0
        F = OpenModelling(Program)
        Files.Enqueue(Path.Combine(Folder, "Model." & Program))
        Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Clear()
        F.cmdOpen.PerformClick()
        ' Opening a model lists the indenter choices once.
        Assert.Equal(4, F.cmbFEIndenterType.Items.Count)
        ' The node table's record 0 is its heading: the log counts the nodes alone.
        Assert.Contains("Total Nodes after reading: 25", Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Text)
        Assert.Equal(Path.Combine(Folder, "Model." & Program), State.FEModelFile)
        Assert.True(F.cmdCalculate.Enabled)
        ' The specimen below the surface, as opened: the contact nodes the build added above it are left out.
        Dim Opened = Table(F, "Nodes"), OpenedPlates = Table(F, "Plates")
        Assert.Equal(UBound(Nodes, 2), UBound(Opened, 2))
        For i = 1 To UBound(Nodes, 2)
            Assert.Equal(Record(Nodes, i, 0, 1, 2), Record(Opened, i, 0, 1, 2))
        Next
        Assert.Equal(UBound(Plates, 2), UBound(OpenedPlates, 2))
        For i = 1 To UBound(Plates, 2)
            Assert.Equal(Record(Plates, i, 1, 4, 5, 6, 7), Record(OpenedPlates, i, 1, 4, 5, 6, 7))
        Next
        Assert.Equal("Cone", Test.FEProbeType)
        Assert.Equal("68.5", F.txtFEIndenterAngle.Text)
        Near(12.5, Test.FEMaxLoad)
        Near(0.15, Test.IndenterFriction)
        Near(IndenterModulus, Test.IndenterModulus)
        Near(IndenterPoissonsRatio, Test.IndenterPoissonsRatio)
        Near(200, Test.SpecimenElasticModulus)
        Near(0.3, Test.SpecimenPoissonsRatio)
        Near(2.5, Test.SpecimenYieldStress)
        Near(0.5, Test.FilmThickness)
        Near(400, Test.FilmElasticModulus)
        Near(0.2, Test.FilmPoissonsRatio)
        Near(8, Test.FilmYieldStress)
        Near(0.1, Test.FilmResidualStress)
        Assert.Equal("10.0", F.txtr.Text)
        Assert.Equal("-10.0", F.txtz.Text)
        Assert.Equal("6", F.txtLoadCaseFinish.Text)
        Return F
    End Function

    <Fact>
    Public Sub SttModelBuiltOpensAgainWithItsMeshLinksAndSettings()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = BuildAndReopen("STT", Folder)
                       Near(1.5, Test.SpecimenStrainIndex)
                       Near(0.5, Test.FilmStrainIndex)
                       ' Plates with a node within the film thickness of the surface are film (property 3).
                       Dim Plates = Table(F, "Plates")
                       For i = 1 To UBound(Plates, 2)
                           Assert.Equal(If(i <= 4, 3, 2), CInt(Plates(3, i)))
                       Next
                       ' Each surface node under the cone (r = 1, 2) gets a contact node, tied in Y to the load node 1.
                       Dim Links = Table(F, "Links")
                       Assert.Equal(2, UBound(Links, 2))
                       Assert.Equal("26,1,0,1,0", Record(Links, 1, 1, 2, 4, 5, 6))
                       Assert.Equal("27,1,0,1,0", Record(Links, 2, 1, 2, 4, 5, 6))
                       Dim Freedoms = Table(F, "Freedoms")
                       Assert.Equal("1,26,1,1,0,1,1,1,1", Record(Freedoms, 1, 0, 1, 2, 3, 4, 5, 6, 7, 8))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FeaModelBuiltOpensAgainWithItsMeshAndSettings()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = BuildAndReopen("FEA", Folder)
                       Near(1.5, Test.SpecimenStrainIndex)
                       Near(0.5, Test.FilmStrainIndex)
                       Dim Plates = Table(F, "Plates")
                       For i = 1 To UBound(Plates, 2)
                           Assert.Equal(If(i <= 4, 3, 2), CInt(Plates(3, i)))
                       Next
                       For Each Extension In {"NOD", "PLT", "MTR", "BEM", "CTR", "FRE"}
                           Assert.True(File.Exists(Path.Combine(Folder, "Model." & Extension)), Extension)
                       Next
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub BuildGivesTheLastNodeOfTheMeshItsContactToo()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       ' The default FEA mesh with its surface node at r = 1 listed last.
                       For Each Extension In {"FEA", "MTR", "PLT"}
                           File.Copy(AppFolder & "FEA/Default." & Extension, Path.Combine(Folder, "Mesh." & Extension))
                       Next
                       Dim NodeLines = File.ReadAllLines(AppFolder & "FEA/Default.NOD")
                       File.WriteAllLines(Path.Combine(Folder, "Mesh.NOD"), NodeLines.Where(Function(L) L <> "2,1,0").Concat({"2,1,0"}))
                       Dim F = OpenModelling("FEA")
                       Files.Enqueue(Path.Combine(Folder, "Mesh.FEA"))
                       F.cmdOpen.PerformClick()
                       Files.Enqueue(Path.Combine(Folder, "Model.FEA"))
                       F.cmdBuild.PerformClick()
                       ' The cone (within a quarter of r = 10) meets the surface nodes at r = 1 and 2: the heading and a link each.
                       Assert.Equal(3, File.ReadAllLines(Path.Combine(Folder, "Model.CTR")).Count(Function(L) L <> ""))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AsyModelBuiltOpensAgainWithItsMeshAndSettings()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = BuildAndReopen("ASY", Folder)
                       Near(1.5, Test.SpecimenStrainIndex)
                       Near(0.5, Test.FilmStrainIndex)
                       ' Each plate takes the material of the MAT line before it: film plates stay film.
                       Dim Plates = Table(F, "Plates")
                       For i = 1 To UBound(Plates, 2)
                           Assert.Equal(If(i <= 4, 3, 2), CInt(Plates(3, i)))
                       Next
                       Assert.Contains("/input," & Folder, File.ReadAllText(Path.Combine(Folder, "Model_CREATE.MAC")).Replace("\", "/"))
                       CloseModelling(F)
                   End Sub)
    End Sub

    ' Opens the shipped Strand7 default through the stand-in and builds it into Folder/Model.ST7.
    Private Shared Function BuildSt7(ByVal Folder As String) As frmModelling
        Dim F = OpenModelling("ST7")
        Assert.Equal(AppFolder & "Strand7/Default.st7", State.FEModelFile.Replace("\", "/"))
        Assert.True(F.cmdBuild.Enabled)
        Files.Enqueue(Path.Combine(Folder, "Model.ST7"))
        F.cmdBuild.PerformClick()
        Assert.Equal(Path.Combine(Folder, "Model.ST7"), State.FEModelFile)
        Return F
    End Function

    Private Shared Sub Solve(ByVal F As frmModelling)
        F.SSTab1.SelectedIndex = 1
        F.cmdCalculate.PerformClick()
        F.SSTab1.SelectedIndex = 2
    End Sub

    Private Shared Sub CreateResult(ByVal F As frmModelling, ByVal Kind As RadioButton, ByVal Output As RadioButton, ByVal FileName As String)
        Kind.Checked = True
        Output.Checked = True
        Files.Enqueue(FileName)
        F.cmdCreateResult.PerformClick()
    End Sub

    <Fact>
    Public Sub St7ModelBuiltSolvedAndPostProcessedGivesResultFilesAndPh()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = BuildSt7(Folder)
                       Solve(F)
                       Assert.Contains("Press OK to create result data files.", Messages)
                       For Each Extension In {"R001", "R006", "D001", "D006", "DPH", "RSLT"}
                           Assert.True(File.Exists(Path.Combine(Folder, "Model." & Extension)), Extension)
                       Next
                       Assert.False(File.Exists(Path.Combine(Folder, "Model.R007")))
                       ' One depth-load pair per load step of the script: the load is its factor times the maximum load.
                       Dim Ph = File.ReadAllLines(Path.Combine(Folder, "Model.DPH"))
                       Assert.Equal(7, Ph.Length)
                       Assert.Equal("h,P", Ph(0))
                       Dim Loads = {2.5, 5, 7.5, 10, 5, 1}
                       For i = 1 To 6
                           Near(Loads(i - 1), Val(ReadRecord(Ph(i), 2, ",")))
                       Next
                       Dim Depths = Ph.Skip(1).Select(Function(L) Val(ReadRecord(L, 1, ","))).ToArray()
                       Assert.True(Depths(0) < 0 And Depths(3) < Depths(2) And Depths(4) > Depths(3), String.Join(" ", Depths))
                       Assert.True(F.cmdCreateResult.Enabled)

                       CreateResult(F, F.optPh, F.optText, Path.Combine(Folder, "Curve.txt"))
                       Dim Curve = File.ReadAllLines(Path.Combine(Folder, "Curve.txt"))
                       ' The .DPH header is not read as a point: one line a load step under the header.
                       Assert.Equal(7, Curve.Length)
                       Assert.Equal("h,P", Curve(0))
                       ' Depths come out positive, the loads as they were.
                       For i = 1 To 6
                           Near(-Depths(i - 1), Val(ReadRecord(Curve(i), 1, ",")))
                           Assert.Equal(Val(ReadRecord(Ph(i), 2, ",")), Val(ReadRecord(Curve(i), 2, ",")))
                       Next
                       Assert.Contains("Results written to text file: " & Path.Combine(Folder, "Curve.txt"), Messages.Select(Function(m) m.Replace("\", "/")))
                       ' To Grapher: one curve of the file's two columns, h and P.
                       CreateResult(F, F.optPh, F.optGrapher, Path.Combine(Folder, "Curve.grf"))
                       Dim Graph = File.ReadAllText(Path.Combine(Folder, "Curve.grf"))
                       Assert.Contains("Line/Symbol Plot0", Graph)
                       Assert.DoesNotContain("Line/Symbol Plot1", Graph)
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PostProcessorWritesStressesDisplacementsAndDataFile()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = BuildSt7(Folder)
                       F.chkCreateResults.Checked = True
                       Solve(F)
                       F.chksr.Checked = True
                       F.chkVM.Checked = True
                       ' Stresses to Surfer: the text file of r, z and each stress, its grid and one map a stress.
                       CreateResult(F, F.optStresses, F.optSurfer, Path.Combine(Folder, "Stress.srf"))
                       Dim Stress = File.ReadAllLines(Path.Combine(Folder, "Stress.txt"))
                       Assert.Equal("r,z,SR,VM", Stress(0))
                       ' A row a node, the last (r = 10, z = -10) too.
                       Assert.Equal(26, Stress.Length)
                       Assert.Equal("0,0", ReadRecord(Stress(1), 1, ",") & "," & ReadRecord(Stress(1), 2, ","))
                       Assert.True(Val(ReadRecord(Stress(1), 4, ",")) > 0)
                       Assert.True(File.Exists(Path.Combine(Folder, "Stress_1.grd")))
                       Dim Map = File.ReadAllText(Path.Combine(Folder, "Stress.srf"))
                       Assert.Contains("(r,z) vs SR", Map)
                       Assert.Contains("(r,z) vs VM", Map)
                       ' Stresses along the axis to Grapher: z, then the columns of every load step side by side.
                       CreateResult(F, F.optAxis, F.optGrapher, Path.Combine(Folder, "Axis.grf"))
                       Dim Axis = File.ReadAllLines(Path.Combine(Folder, "Axis.txt"))
                       Assert.Equal("  z" & String.Concat(Enumerable.Repeat(",SR,VM", 6)), Axis(0))
                       Assert.Equal(6, Axis.Length)
                       Assert.Contains("Line/Symbol Plot5", File.ReadAllText(Path.Combine(Folder, "Axis.grf")))
                       ' Displacements at the maximum load step to the plot window: r, z, dr, dz and the displaced place.
                       CreateResult(F, F.optDisplacements, F.optPlotWindow, Path.Combine(Folder, "Moved.txt"))
                       Assert.Equal("4", F.txtLoadCaseStart.Text)
                       Dim Moved = File.ReadAllLines(Path.Combine(Folder, "Moved.txt"))
                       Assert.Equal("r,z,dr,dz,rd,zd", Moved(0))
                       Assert.Equal(26, Moved.Length)
                       Near(Val(ReadRecord(Moved(1), 2, ",")) + Val(ReadRecord(Moved(1), 4, ",")), Val(ReadRecord(Moved(1), 6, ",")))
                       Assert.True(Plot0.Visible)
                       Plot0.Visible = False
                       ' The P-h curve as a new instrument data file, its points marked loading, maximum and unloading.
                       CreateResult(F, F.optPh, F.optIBIS, Path.Combine(Folder, "Run.001"))
                       Assert.Contains("Data file created: " & Path.Combine(Folder, "Run.001"), Messages)
                       Dim Data = File.ReadAllLines(Path.Combine(Folder, "Run.001"))
                       Assert.Equal({"IC", "Loading", "Loading", "Loading", "Maximum", "Unloading", "Unloading"}, Data.Skip(Data.Length - 7).Select(Function(L) ReadRecord(L, 1, ",")).ToArray())
                       ' The time column counts the load steps after the IC point.
                       Assert.Equal({0.0, 1, 2, 3, 4, 5, 6}, Data.Skip(Data.Length - 7).Select(Function(L) Val(ReadRecord(L, 2, ","))).ToArray())
                       Assert.Equal(10.0, Val(ReadRecord(Data(Data.Length - 3), 3, ",")))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PostProcessorNeedsResultsAndAStress()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = BuildSt7(Folder)
                       F.SSTab1.SelectedIndex = 2
                       ' Built but not solved: no .RSLT, so nothing is written.
                       CreateResult(F, F.optPh, F.optText, Path.Combine(Folder, "Curve.txt"))
                       Assert.Equal({"Writing results to file cancelled."}, Messages.ToArray())
                       Assert.False(File.Exists(Path.Combine(Folder, "Curve.txt")))
                       Solve(F)
                       ' Stresses with no stress ticked.
                       Messages.Clear()
                       CreateResult(F, F.optStresses, F.optText, Path.Combine(Folder, "Stress.txt"))
                       Assert.Equal({"No stress selected for output. ", "Writing results to file cancelled."}, Messages.ToArray())
                       Assert.False(File.Exists(Path.Combine(Folder, "Stress.txt")))
                       Assert.True(F.cmdCreateResult.Enabled)
                       ' Solving again asks first; declining keeps the results.
                       Messages.Clear()
                       Answers.Enqueue("cmdCancel")
                       Dim Solved = File.GetLastWriteTimeUtc(Path.Combine(Folder, "Model.RSLT"))
                       Solve(F)
                       Assert.Equal({"Previous solution exists. Overwrite? "}, Messages.ToArray())
                       Assert.Equal(Solved, File.GetLastWriteTimeUtc(Path.Combine(Folder, "Model.RSLT")))
                       Assert.True(File.Exists(Path.Combine(Folder, "Model.R006")))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FeaSolveWritesStepFilesAndTheDphFileThePostProcessorReads()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = OpenModelling("FEA")
                       ' A load script chosen at a path longer than its box shows is the one the model is built from.
                       Dim Script = Path.Combine(Folder, "SevenLoadSteps.scp")
                       ' A hold at the maximum is no load step of its own.
                       Dim Steps = File.ReadAllLines(AppFolder & "FEA/LoadSteps.scp").ToList()
                       Steps.Insert(5, "Max Hold,10,1,1")
                       File.WriteAllLines(Script, Steps.Concat({"Unloading,0,0.05,0.05"}))
                       Files.Enqueue(Script)
                       F.cmdBrowseFEScriptFile.PerformClick()
                       Files.Enqueue(Path.Combine(Folder, "Model.FEA"))
                       F.cmdBuild.PerformClick()
                       Assert.Equal("7", F.txtLoadCaseFinish.Text)
                       Solve(F)
                       Assert.Contains("Solver completed.", Messages)
                       For Each Extension In {"R001", "D006", "DPH", "RSLT"}
                           Assert.True(File.Exists(Path.Combine(Folder, "Model." & Extension)), Extension)
                       Next
                       ' Step files are numbered as the load steps are: step 5 is the first unloading.
                       Assert.Equal("Load case result: 5, Unloading", File.ReadAllLines(Path.Combine(Folder, "Model.D005"))(2))
                       Assert.False(File.Exists(Path.Combine(Folder, "Model.D008")))
                       Messages.Clear()
                       CreateResult(F, F.optPh, F.optText, Path.Combine(Folder, "Curve.txt"))
                       Assert.DoesNotContain("Writing results to file cancelled.", Messages)
                       ' The solver's header-only results give no points, the .DPH header none either.
                       Assert.Equal({"h,P"}, File.ReadAllLines(Path.Combine(Folder, "Curve.txt")))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AsySolveWritesMacrosAndPairsAnsysDepthsWithTheScriptLoads()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = OpenModelling("ASY")
                       Files.Enqueue(Path.Combine(Folder, "Model.ASY"))
                       F.cmdBuild.PerformClick()
                       Messages.Clear()
                       Solve(F)
                       ' ANSYS has not run the macros: no results yet.
                       Assert.Contains("LSSOLVE,1,6,1", File.ReadAllText(Path.Combine(Folder, "Model_SOLVE.MAC")))
                       Assert.Contains("PRNSOL,U,COMP", File.ReadAllText(Path.Combine(Folder, "Model_RESULT.MAC")))
                       Assert.Equal("Please run both the solver and results macros" & vbCrLf & "and then press Solve again.", Messages.Last())
                       Assert.False(File.Exists(Path.Combine(Folder, "Model.DPH")))
                       ' What the macros write in ANSYS: the step results and the load node's depth a step.
                       File.WriteAllText(Path.Combine(Folder, "Model.R001"), "")
                       File.WriteAllLines(Path.Combine(Folder, "Model.PVH"), {"     -0.010000", "     -0.020000", "     -0.030000", "     -0.040000", "     -0.030000", "     -0.010000"})
                       Solve(F)
                       Dim Ph = File.ReadAllLines(Path.Combine(Folder, "Model.DPH"))
                       Assert.Equal("h,P", Ph(0))
                       Assert.Equal(7, Ph.Length)
                       Near(-0.04, Val(ReadRecord(Ph(4), 1, ",")))
                       Near(10, Val(ReadRecord(Ph(4), 2, ",")))
                       Assert.True(File.Exists(Path.Combine(Folder, "Model.RSLT")))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlotShowsTheMeshDataOpensItsWindowAndStopAbortsAnsys()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = OpenModelling("ASY")
                       F.cmdPlot.PerformClick()
                       Assert.True(Plot0.Visible)
                       Assert.Equal("R", Plot0.XAxis)
                       Assert.Equal("Z", Plot0.YAxis)
                       F.cmdPlot.PerformClick()
                       Assert.False(Plot0.Visible)
                       Dim Data = Global.IBIS2.My.MyProject.Forms.frmData
                       F.cmdData.PerformClick()
                       Assert.True(Data.Visible)
                       Assert.Contains("Default.ASY", Data.lblCaption.Text)
                       F.cmdData.PerformClick()
                       Assert.False(Data.Visible)
                       Files.Enqueue(Path.Combine(Folder, "Model.ASY"))
                       F.cmdBuild.PerformClick()
                       Press(F.cmdStop)
                       Assert.True(gblProcessCancelled)
                       Assert.Equal({"NONLINEAR"}, File.ReadAllLines(Path.Combine(Folder, "Model.ABT")))
                       ' The next solve starts by clearing the abort.
                       Solve(F)
                       Assert.False(File.Exists(Path.Combine(Folder, "Model.ABT")))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub WindowOpensOnTheTestsOwnBuiltModelReadyToSolve()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = OpenModelling("FEA")
                       Files.Enqueue(Path.Combine(Folder, "Sample.FEA"))
                       F.cmdBuild.PerformClick()
                       CloseModelling(F)
                       ' The window opens on the model beside the test file, which can be solved at once.
                       State.TestParameterFile = Path.Combine(Folder, "Sample.tst")
                       F = OpenModelling("FEA")
                       Assert.Equal(Path.Combine(Folder, "Sample.FEA"), State.FEModelFile.Replace("\", "/"))
                       Assert.True(F.cmdCalculate.Enabled)
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub OnlyLicensedProgramsAreOffered()
        Behind.Run(Sub()
                       Dim F = OpenModelling("ST7", "STT")
                       Assert.Equal({"(None)", "STT"}, F.cmbFEAProgram.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray())
                       Assert.Equal("(None)", State.FEProgram)
                       Assert.Equal("", State.FEModelFile)
                       Assert.Equal("", F.txtr.Text)
                       CloseModelling(F)
                       F = OpenModelling("STT", "STT")
                       Assert.Equal("STT", F.cmbFEAProgram.Text)
                       Assert.Equal(AppFolder & "STRAND7/Default.STT", State.FEModelFile.Replace("\", "/"))
                       Assert.True(F.cmdBuild.Enabled)
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub BuildingTheSameModelAgainKeepsItsLoadSteps()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = OpenModelling("FEA")
                       Files.Enqueue(Path.Combine(Folder, "Model.FEA"))
                       F.cmdBuild.PerformClick()
                       ' Built again over itself: the model's own script copy is the script.
                       Messages.Clear()
                       Files.Enqueue(Path.Combine(Folder, "Model.FEA"))
                       F.cmdBuild.PerformClick()
                       Assert.Empty(Messages)
                       Assert.Equal("6", F.txtLoadCaseFinish.Text)
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ThreeNodePlateWithinTheFilmIsFilm()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       For Each Extension In {"FEA", "MTR", "NOD"}
                           File.Copy(AppFolder & "FEA/Default." & Extension, Path.Combine(Folder, "Mesh." & Extension))
                       Next
                       ' Plate 1 as a triangle on the surface: its fourth node entry is 0.
                       File.WriteAllLines(Path.Combine(Folder, "Mesh.PLT"), File.ReadAllLines(AppFolder & "FEA/Default.PLT").Select(Function(L) If(L = "4,1,1,2,6,7,2,1,0", "4,1,1,2,6,7,2,0,0", L)))
                       Dim F = OpenModelling("FEA")
                       Files.Enqueue(Path.Combine(Folder, "Mesh.FEA"))
                       F.cmdOpen.PerformClick()
                       F.txtFilmThickness.Text = "0.5"
                       F.txtFilmElasticModulus.Text = "400"
                       F.txtFilmPoissonsRatio.Text = "0.2"
                       Files.Enqueue(Path.Combine(Folder, "Model.FEA"))
                       F.cmdBuild.PerformClick()
                       Dim Plates = Table(F, "Plates")
                       Assert.Equal("0", Record(Plates, 1, 7))
                       Assert.Equal(3, CInt(Plates(3, 1)))
                       CloseModelling(F)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AxisResultsGoToTextWithinTheLoadCases()
        Behind.Run(Sub()
                       Dim Folder = NewFolder()
                       Dim F = BuildSt7(Folder)
                       F.chkCreateResults.Checked = True
                       Solve(F)
                       F.chksr.Checked = True
                       ' IBIS takes only the P-h curve: along the axis the output falls back to text.
                       F.optPh.Checked = True
                       F.optIBIS.Checked = True
                       F.optAxis.Checked = True
                       Assert.True(F.optText.Checked)
                       ' A start past the last load case reads the last one alone.
                       F.txtLoadCaseStart.Text = "9"
                       Files.Enqueue(Path.Combine(Folder, "Axis.txt"))
                       F.cmdCreateResult.PerformClick()
                       Assert.Equal("  z,SR", File.ReadAllLines(Path.Combine(Folder, "Axis.txt"))(0))
                       CloseModelling(F)
                   End Sub)
    End Sub

End Class
