Imports System.Linq

''' <summary>
''' The Theory window (frmTheory), opened from the main menu's Theoretical button: the analytic
''' stress field written by Create, elastic and plastic contact and eta.
''' </summary>
Public Class TheoryTests

    ' The main menu is not shown behind the check (its Load runs the start, which ends at the
    ' refusal), so its button is pressed by raising its Click as a press does.
    Private Shared Sub Press(ByVal Button As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Button, {EventArgs.Empty})
    End Sub

    ' Opens the window as the main menu does, runs the job with a fresh folder for its files and
    ' closes the window with its Close button, so the next test opens it afresh.
    Private Shared Sub WithTheory(ByVal Job As Action(Of frmTheory, String))
        Dim Folder = Path.Combine(Path.GetTempPath(), "TheoryTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Press(Global.IBIS2.My.MyProject.Forms.frmMainMenu.cmdTheoretical)
        Dim frm = Global.IBIS2.My.MyProject.Forms.frmTheory
        Try
            Assert.True(frm.Visible)
            Job(frm, Folder & "/")
        Finally
            frm.cmdClose.PerformClick()
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ' Chooses the calculation on the Stress field page as a user does: the choices first, since
    ' they reset Delta, then the grid.
    Private Shared Sub Choose(ByVal frm As frmTheory, ByVal Calculation As String, ByVal Indenter As String, ByVal ra As String, ByVal za As String, ByVal Delta As String)
        frm.SSTab1.SelectedIndex = 0
        frm.cmbCalculationType.Text = Calculation
        frm.cmbIndenterType.Text = Indenter
        frm.txtra.Text = ra
        frm.txtza.Text = za
        frm.txtDelta.Text = Delta
    End Sub

    Private Shared Sub CheckStresses(ByVal frm As frmTheory, ByVal ParamArray Chosen() As CheckBox)
        For Each Box In {frm.chksr, frm.chkshoop, frm.chksz, frm.chktrz, frm.chkalpha, frm.chkS1, frm.chkS2, frm.chkS3, frm.chksq, frm.chktq, frm.chktmax, frm.chkHydrostatic, frm.chkTR, frm.chkVM, frm.chkOct}
            Box.Checked = Chosen.Contains(Box)
        Next
    End Sub

    ' Presses Create and answers its save dialog with FileName.
    Private Shared Sub Create(ByVal frm As frmTheory, ByVal FileName As String)
        Behind.Files.Enqueue(FileName)
        frm.cmdCreate.PerformClick()
    End Sub

    Private Shared Function Numbers(ByVal Row As String) As Double()
        Return Row.Split(","c).Select(Function(F) Double.Parse(F, Globalization.CultureInfo.InvariantCulture)).ToArray()
    End Function

    Private Shared Sub Near(ByVal Expected As Double, ByVal Actual As Double, ByVal Relative As Double)
        Assert.True(Math.Abs(Actual - Expected) <= Math.Abs(Expected) * Relative, "expected " & Expected & ", got " & Actual)
    End Sub

    <Fact>
    Public Sub ContourFileHasARowPerGridPointAndTheChosenColumns()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      Choose(frm, "Contours", "Sphere", "1", "-1", "4")
                                      CheckStresses(frm, frm.chksr, frm.chkS1, frm.chkVM)
                                      frm.optText.Checked = True
                                      Create(frm, Folder & "field.txt")

                                      Dim Lines = File.ReadAllLines(Folder & "field.txt")
                                      Assert.Equal("r/a,z/a,SR,S1,VM", Lines(0))
                                      ' r/a and z/a in steps of 1/Delta: 5 x 5 points, r the outer loop.
                                      Assert.Equal(26, Lines.Length)
                                      For Row = 1 To 25
                                          Dim Values = Numbers(Lines(Row))
                                          Assert.Equal(5, Values.Length)
                                          Near(((Row - 1) \ 5) * 0.25, Values(0), 0.00001)
                                          Near(-((Row - 1) Mod 5) * 0.25, Values(1), 0.00001)
                                      Next
                                      Assert.Contains("Results written to text file: ", Behind.Messages.Last())
                                      Assert.True(frm.cmdCreate.Enabled)
                                      Assert.False(frm.cmdStop.Enabled)
                                      ' Steps of 0.1 summed in Single still reach the limits: 11 x 11 points.
                                      Choose(frm, "Contours", "Sphere", "1", "-1", "10")
                                      Create(frm, Folder & "tenths.txt")
                                      Assert.Equal(122, File.ReadAllLines(Folder & "tenths.txt").Length)
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TrajectoriesAndDisplacementsWriteTheirOwnColumns()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      ' Trajectories: each row is a traced point and the number of its seed.
                                      Choose(frm, "Trajectories", "Cone", "1", "-1", "4")
                                      frm.opts1Traj.Checked = True
                                      frm.chkMag.Checked = False
                                      Create(frm, Folder & "paths.txt")
                                      Dim Lines = File.ReadAllLines(Folder & "paths.txt")
                                      Assert.Equal("r/a,z/a,S1", Lines(0))
                                      Dim Rows = Lines.Skip(1).Select(AddressOf Numbers).ToList()
                                      Assert.All(Rows, Sub(V) Assert.Equal(3, V.Length))
                                      ' S1 seeds at z/a = 0, -0.25 ... -1: five traces.
                                      Assert.Equal({1.0, 2.0, 3.0, 4.0, 5.0}, Rows.Select(Function(V) V(2)).Distinct().ToArray())
                                      ' Seeds 0.1 apart reach z/a = -1 too: eleven traces.
                                      frm.txtDelta.Text = "10"
                                      Create(frm, Folder & "paths.txt")
                                      Assert.Equal(11, File.ReadAllLines(Folder & "paths.txt").Skip(1).Select(Function(L) Numbers(L)(2)).Distinct().Count())

                                      ' Displacements: surface points r with dr and dz; a sphere of R = 10 um
                                      ' under 10 mN sinks on the axis by the Hertz approach a^2/R.
                                      Choose(frm, "Displacements", "Sphere", "2", "-1", "4")
                                      frm.txtIndenterAngle.Text = "10"
                                      frm.txtIndenterLoad.Text = "10"
                                      frm.txtSpecimenElasticModulus.Text = "72"
                                      frm.txtSpecimenPoissonsRatio.Text = "0.17"
                                      frm.txtIndenterModulus.Text = "1141"
                                      frm.txtIndenterPoissonsRatio.Text = "0.07"
                                      frm.chkdr.Checked = True
                                      frm.chkdz.Checked = True
                                      Create(frm, Folder & "surface.txt")
                                      Lines = File.ReadAllLines(Folder & "surface.txt")
                                      Assert.Equal("r,dr,dz", Lines(0))
                                      ' r in steps of 1/Delta, as on the stress maps.
                                      Assert.Equal(10, Lines.Length)
                                      Dim EStar = 1 / ((1 - 0.17 ^ 2) / 72 + (1 - 0.07 ^ 2) / 1141)
                                      Dim a = (3 * 10 * 10 / (4 * EStar)) ^ (1 / 3)
                                      For Row = 1 To 9
                                          Dim Values = Numbers(Lines(Row))
                                          Assert.Equal(3, Values.Length)
                                          Near((Row - 1) * 0.25, Values(0), 0.00001)
                                      Next
                                      Assert.Equal(0, Numbers(Lines(1))(1))
                                      Near(-a ^ 2 / 10, Numbers(Lines(1))(2), 0.001)
                                      ' Hertz radial displacement at r = 0.5 inside the contact, with the specimen's ratio.
                                      Near(-(1 - 2 * 0.17) * (1 + 0.17) / (3 * EStar) * 1.5 * 10 / (Math.PI * a ^ 2) * a ^ 2 / 0.5 * (1 - (1 - (0.5 / a) ^ 2) ^ 1.5), Numbers(Lines(3))(1), 0.001)
                                      ' A point load draws the surface in toward the axis too (Boussinesq), as the sphere does beyond its contact.
                                      Choose(frm, "Displacements", "Point", "2", "-1", "4")
                                      Create(frm, Folder & "point.txt")
                                      Near(-(1 - 2 * 0.17) * (1 + 0.17) * 10 / (2 * Math.PI * EStar * 0.5), Numbers(File.ReadAllLines(Folder & "point.txt")(3))(1), 0.001)
                                      ' A negative limit walks out to it, a zero one gives the axis alone; an endless run is stopped after two seconds.
                                      For Each Limit In {"-2", "0"}
                                          frm.txtra.Text = Limit
                                          Using Watchdog As New Threading.Timer(Sub(s) gblProcessCancelled = True, Nothing, 2000, -1)
                                              Create(frm, Folder & "point.txt")
                                          End Using
                                          Lines = File.ReadAllLines(Folder & "point.txt")
                                          Assert.Equal(2 + 4 * CInt(Math.Abs(Val(Limit))), Lines.Length)
                                          Assert.Equal(Limit, Lines.Last().Split(","c)(0))
                                      Next
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CrackPathWritesARowPerSurfaceSeedWhateverTheDepthLimit()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      frm.optCrackPath.Checked = True
                                      ' Seeds at r/a = 0, 0.25 ... 1; a run that never ends is stopped after two seconds.
                                      For Each za In {"-1", "0", "1"}
                                          Choose(frm, "Trajectories", "Cone", "1", za, "4")
                                          Using Watchdog As New Threading.Timer(Sub(s) gblProcessCancelled = True, Nothing, 2000, -1)
                                              Create(frm, Folder & "crack.txt")
                                          End Using
                                          Assert.Equal(6, File.ReadAllLines(Folder & "crack.txt").Length)
                                      Next
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SurferAndGrapherFilesAreMadeBesideTheText()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      ' Surfer: one grid and one contour map per value column, in files named
                                      ' after the one chosen, each titled by its column, the last too.
                                      Choose(frm, "Contours", "Punch", "1", "-1", "4")
                                      CheckStresses(frm, frm.chksr, frm.chkalpha)
                                      frm.optSurfer.Checked = True
                                      Create(frm, Folder & "map.srf")
                                      Assert.Equal("r/a,z/a,SR,alpha", File.ReadLines(Folder & "map.txt").First())
                                      Dim Grid = File.ReadAllLines(Folder & "map_1.grd")
                                      Assert.Equal({"DSAA", "5 5", "0 1", "-1 0"}, Grid.Take(4).ToArray())
                                      Assert.Equal(5 + 5, Grid.Length)
                                      Assert.NotEqual(Grid, File.ReadAllLines(Folder & "map_2.grd"))
                                      Dim Maps = File.ReadAllLines(Folder & "map.srf").Where(Function(L) L.StartsWith("MapContour")).ToList()
                                      Assert.Equal(2, Maps.Count)
                                      Assert.EndsWith("(r/a,z/a) vs SR", Maps(0))
                                      Assert.EndsWith("(r/a,z/a) vs alpha", Maps(1))
                                      ' Each map draws its own column's grid.
                                      Assert.Equal({"map_1.grd", "map_2.grd"}, Maps.Select(Function(L) Path.GetFileName(L.Split(vbTab)(1))).ToArray())
                                      Assert.EndsWith("map.srf saved.", Behind.Messages.Last())
                                      ' Each 2.5-inch map is placed 2.5 inches below the last, not overlapping it.
                                      Assert.Equal({"7.5", "5"}, File.ReadAllLines(Folder & "map.srf").Where(Function(L) L.StartsWith("TransformSel")).Select(Function(L) L.Split(vbTab)(3)).Distinct().ToArray())
                                      ' Made without messages, a saved map still counts as made; a graph of a missing text does not.
                                      Assert.True(CreateMap(Folder & "map.txt", "C", "", 0, 0, 1, 0, 0, -1, "Punch", "", "", False))
                                      Assert.False(CreateGrapherFile(Folder & "none.txt", Folder & "none.grf", 1, 2, "r/a", "SR", 1, False, 1, "", False))

                                      ' Grapher draws contours along one axis only: z/a = 0 gives SR against r/a.
                                      frm.optGrapher.Checked = True
                                      frm.txtza.Text = "0"
                                      Create(frm, Folder & "line.grf")
                                      Dim Graph = File.ReadAllLines(Folder & "line.grf")
                                      Assert.Equal(5, Graph.Count(Function(L) L.StartsWith("Point" & vbTab & "G1:Line/Symbol Plot0")))
                                      Assert.Contains(Graph, Function(L) L.StartsWith("EditAxis" & vbTab & "G1:X Axis 1") And L.EndsWith("r/a"))
                                      Assert.Contains(Graph, Function(L) L.StartsWith("EditAxis" & vbTab & "G1:Y Axis 1") And L.EndsWith("SR"))

                                      ' ... and refuses a 2D grid: the text is written, no graph.
                                      frm.txtza.Text = "-1"
                                      Create(frm, Folder & "plane.grf")
                                      Assert.True(File.Exists(Folder & "plane.txt"))
                                      Assert.False(File.Exists(Folder & "plane.grf"))
                                      Assert.Equal("Must use Surfer output for 2D contours.", Behind.Messages.Last())
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsALongRunAndTheNextRunIsWhole()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      ' 401 x 401 points; Stop is pressed once the calculation shows progress.
                                      Choose(frm, "Contours", "Sphere", "4", "-4", "100")
                                      CheckStresses(frm, frm.chkS1)
                                      frm.optText.Checked = True
                                      Dim Stopper As New Timer With {.Interval = 1}
                                      AddHandler Stopper.Tick, Sub()
                                                                   If Global.IBIS2.My.MyProject.Forms.frmProgress.Visible Then
                                                                       Stopper.Stop()
                                                                       frm.cmdStop.PerformClick()
                                                                   End If
                                                               End Sub
                                      Stopper.Start()
                                      Create(frm, Folder & "stopped.txt")
                                      Stopper.Dispose()
                                      Assert.Equal("Writing results to file cancelled.", Behind.Messages.Last())
                                      ' The run ends after a whole column of z values.
                                      Dim Rows = File.ReadAllLines(Folder & "stopped.txt").Length - 1
                                      Assert.InRange(Rows, 401, 401 * 400)
                                      Assert.Equal(0, Rows Mod 401)
                                      Assert.True(frm.cmdCreate.Enabled)
                                      Assert.False(frm.cmdStop.Enabled)

                                      ' The stop belongs to that run only.
                                      Choose(frm, "Contours", "Sphere", "1", "-1", "4")
                                      Create(frm, Folder & "whole.txt")
                                      Assert.Equal(26, File.ReadAllLines(Folder & "whole.txt").Length)
                                      Assert.StartsWith("Results written to text file: ", Behind.Messages.Last())
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CalculationAndIndenterChoicesGateTheButtonsAndOutputs()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      Choose(frm, "Contours", "Power", "1", "-1", "4")
                                      Assert.False(frm.cmdCreate.Enabled)
                                      frm.cmbIndenterType.Text = "Point"
                                      Assert.True(frm.cmdCreate.Enabled)
                                      Assert.False(frm.cmdElastic.Enabled)
                                      ' Each calculation type sets its own Delta and output choices.
                                      frm.optSurfer.Checked = True
                                      frm.cmbCalculationType.Text = "Displacements"
                                      Assert.Equal("10", frm.txtDelta.Text)
                                      Assert.False(frm.optSurfer.Enabled)
                                      Assert.True(frm.optText.Checked)
                                      frm.optGrapher.Checked = True
                                      frm.cmbCalculationType.Text = "Trajectories"
                                      Assert.Equal("5", frm.txtDelta.Text)
                                      Assert.False(frm.optGrapher.Enabled)
                                      Assert.True(frm.optText.Checked)
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ElasticContactOfASphereGivesTheHertzValues()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      ' R = 10 um, P = 10 mN, moduli in GPa: a in um, pm in GPa, D in um.
                                      frm.SSTab1.SelectedIndex = 1
                                      frm.cmbIndenterType.Text = "Sphere"
                                      frm.txtIndenterAngle.Text = "10"
                                      frm.txtLoad.Text = "10"
                                      frm.txtSpecimenElasticModulus.Text = "72"
                                      frm.txtSpecimenPoissonsRatio.Text = "0.17"
                                      frm.txtIndenterModulus.Text = "1141"
                                      frm.txtIndenterPoissonsRatio.Text = "0.07"
                                      frm.txtSpecimenHardness.Text = "9"
                                      frm.cmdElastic.PerformClick()

                                      Dim EStar = 1 / ((1 - 0.17 ^ 2) / 72 + (1 - 0.07 ^ 2) / 1141)
                                      Dim a = (3 * 10 * 10 / (4 * EStar)) ^ (1 / 3)
                                      Dim ESpecimen = 72 / (1 - 0.17 ^ 2)
                                      ' Shown to three figures.
                                      Near(EStar, Val(frm.txtEstar.Text), 0.005)
                                      Near(a, Val(frm.txta.Text), 0.005)
                                      Near(10 / (Math.PI * a ^ 2), Val(frm.txtpm.Text), 0.005)
                                      Near(-a ^ 2 / 10, Val(frm.txtD.Text), 0.005)
                                      Near(-(3 * 10 * 10 / (4 * ESpecimen)) ^ (2 / 3) / 10, Val(frm.txtuz.Text), 0.005)
                                      ' pm (about 3 GPa) is below the hardness: no plastic contact.
                                      Assert.Equal("", frm.txtPlastica.Text)
                                      Assert.Equal("", frm.lblPlasticpm.Text)
                                      ' No hardness given: no plastic contact either.
                                      frm.txtSpecimenHardness.Text = "0"
                                      frm.cmdElastic.PerformClick()
                                      Assert.Equal("", frm.txtPlastica.Text)
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlasticRadiusShowsOnceThePressureReachesTheHardness()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      frm.SSTab1.SelectedIndex = 1
                                      frm.cmbIndenterType.Text = "Sphere"
                                      frm.txtIndenterAngle.Text = "10"
                                      frm.txtLoad.Text = "10"
                                      frm.txtSpecimenElasticModulus.Text = "72"
                                      frm.txtSpecimenPoissonsRatio.Text = "0.17"
                                      frm.txtIndenterModulus.Text = "1141"
                                      frm.txtIndenterPoissonsRatio.Text = "0.07"
                                      frm.txtSpecimenHardness.Text = "2"
                                      frm.cmdElastic.PerformClick()
                                      ' H = P / (pi a^2) gives the plastic radius.
                                      Near(Math.Sqrt(10 / (2 * Math.PI)), Val(frm.txtPlastica.Text), 0.005)
                                      Assert.Equal("2", frm.lblPlasticpm.Text)
                                      ' A flat punch of radius 10 um keeps its face as the contact: the depth is the elastic eta P / (2 E a).
                                      frm.cmbIndenterType.Text = "Punch"
                                      frm.txtIndenterEta.Text = "0.75"
                                      frm.cmdElastic.PerformClick()
                                      Dim EStar = 1 / ((1 - 0.17 ^ 2) / 72 + (1 - 0.07 ^ 2) / 1141)
                                      Near(-0.75 * 10 / (2 * EStar * 10), Val(frm.txtPlasticD.Text), 0.005)
                                  End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub EtaForAKnownIndex()
        Behind.Run(Sub()
                       WithTheory(Sub(frm, Folder)
                                      frm.SSTab1.SelectedIndex = 2
                                      ' m = 2 (cone): 2(1 - 2/pi).
                                      frm.txtPowerLawIndex.Text = "2"
                                      frm.cmdEta.PerformClick()
                                      Near(2 * (1 - 2 / Math.PI), Val(frm.lblEta.Text), 0.0001)
                                      ' m = 3: 3(1 - 4 Gamma(3/4) / (sqrt(pi) Gamma(1/4))), arguments below 1.
                                      frm.txtPowerLawIndex.Text = "3"
                                      frm.cmdEta.PerformClick()
                                      Near(0.71172, Val(frm.lblEta.Text), 0.001)
                                      ' An index of 1 or less has none.
                                      frm.txtPowerLawIndex.Text = "1"
                                      frm.cmdEta.PerformClick()
                                      Assert.Equal("invalid", frm.lblEta.Text)
                                  End Sub)
                   End Sub)
    End Sub
End Class
