''' <summary>
''' Drives the analysis window the way a user would, and checks the files and text it produces.
''' NewTest gives each test a fresh folder holding a copied parameter file and makes it the current
''' folder, so the relative names "T.000", "T.tmp" and "T.000.scp" all resolve there. Indentation,
''' WriteDataFile and WriteAreaFile build inputs whose true hardness, modulus or area ratio is known
''' in advance. The buttons on frmAnalysis are clicked, and ReadBack, Field and ValueAfter read the
''' results back, which Near compares within a relative tolerance. Every test shares the program's
''' global state (State, Test, garrReadData, garrAreaFunction and the Messages, Files, Answers and
''' Inputs queues), so each one ends with CloseForms in its Finally.
''' </summary>
Public Class AnalysisTests

    ' A fresh data folder holding T.tst (the shipped Default.tst: Berkovich 65.3°, ε 0.75, β 1.034),
    ' made the current folder as the program's open dialog leaves it; data files T.000… go beside it.
    Private Shared Function NewTest() As String
        ' A new GUID gives every test an empty folder of its own. The trailing "/" lets later code
        ' join names straight on, as in Folder & "T.tst".
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "an" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(Folder)
        ' The test works on a copy, so a test that rewrites lines of T.tst (the truncation test
        ' does) leaves Default.tst untouched.
        File.Copy(AppFolder & "Default.tst", Folder & "T.tst")
        ' This must come before any data file is written, because WriteDataFile, ReadBack and the
        ' report checks all use bare names such as "T.000" and "T.tmp".
        My.Computer.FileSystem.CurrentDirectory = Folder
        ' The field is set to the copied file before it is read, so the state and the parameters
        ' loaded next refer to the same file.
        State.TestParameterFile = Folder & "T.tst"
        ReadTestParameters(State.TestParameterFile, True)
        ' The Nanoindentation licence, which frmStatic's Analysis tab asks for.
        Setup.SoftwareLicence = "N"
        ' Only this test's lines in the activity log.
        Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Text = ""
        Return Folder
    End Function

    ' One sample as LogData stores it: phase, time, raw force and depth, copied into the clean
    ' columns 7 and 8, blanks elsewhere.
    Private Shared Function Row(ByVal Phase As String, ByVal t As Double, ByVal P As Double, ByVal h As Double) As Object()
        ' R(30) gives 31 cells, indices 0 to 30, matching the 0 To 30 copy loop in WriteDataFile
        ' and the first dimension of ReadBack's array.
        Dim R(30) As Object
        For c As Integer = 0 To 30
            ' Every cell starts as a single space. This is the blank value that later assertions
            ' look for, for example in columns 10 to 14 after Clear, and the value that IsNumeric
            ' rejects.
            R(c) = " "
        Next
        ' Numbers are stored as Single through CSng, so values read back carry Single precision,
        ' and the checks use relative tolerances rather than equality.
        R(0) = Phase : R(1) = CSng(t) : R(2) = CSng(P) : R(3) = CSng(h) : R(4) = 0
        ' The force and depth go in twice: raw in columns 2 and 3 and again in 7 and 8.
        ' Corrections and Adjust rewrite 7 and 8 while 2 and 3 keep the originals, which later
        ' tests compare against.
        R(7) = CSng(P) : R(8) = CSng(h) : R(9) = 0 : R(24) = 0 : R(25) = 0
        Return R
    End Function

    ' Writes a data file as the static test does: ResetDataFileArray's header record and column
    ' labels in row 0, then the samples, saved by SaveArray2ToFile.
    Private Shared Sub WriteDataFile(ByVal Name As String, ByVal Rows As List(Of Object()))
        ' The name is set first, then the array is reset and filled, then it is saved under the
        ' same name, in the same order as a static test run.
        State.TestDataFile = Name
        ResetDataFileArray()
        ' ReDim Preserve keeps row 0 (the header record in (0,0) and the column labels) and grows
        ' only the last dimension. With 21 samples the array becomes (30, 21), so sample n lands
        ' in row n.
        ReDim Preserve garrReadData(30, Rows.Count)
        For n As Integer = 1 To Rows.Count
            For c As Integer = 0 To 30
                ' List item n − 1 goes to array row n because row 0 belongs to the header.
                garrReadData(c, n) = Rows(n - 1)(c)
            Next
        Next
        SaveArray2ToFile(garrReadData, Name, False)
    End Sub

    Private Shared Function ReadBack(ByVal Name As String) As Object(,)
        ' The tests index the result up to UBound(…, 2), so the real size comes from
        ' ReadArray2FromFile, not from this one-row declaration.
        Dim A(30, 0) As Object
        ReadArray2FromFile(A, Name, False)
        Return A
    End Function

    Private Shared Function Field(ByVal Data As Object(,), ByVal Position As Integer) As String
        ' The header record is the ';'-separated string in element (0,0), and Position picks one
        ' field. For example, Field(D, 10) is the "True"/"False" analysed flag and Field(D, 18) is
        ' the regression label such as "Power/50%".
        Return ReadRecord(CStr(Data(0, 0)), Position, ";")
    End Function

    Private Shared Sub Near(ByVal Expected As Double, ByVal Actual As Object, ByVal Tolerance As Double)
        ' The tolerance is relative to Expected: Near(70, x, 0.003) accepts 69.79 to 70.21. An
        ' Expected of 0 allows no difference at all, and a blank Actual such as " " makes CDbl
        ' throw.
        Assert.True(Math.Abs(CDbl(Actual) - Expected) <= Math.Abs(Expected) * Tolerance, "expected " & Expected & " got " & CStr(Actual))
    End Sub

    ' The number that follows Label in a report or the data window.
    Private Shared Function ValueAfter(ByVal Text As String, ByVal Label As String) As Double
        ' The label must occur in the text, or the assertion fails and shows the whole text, which
        ' makes a changed report layout easy to spot.
        Dim i As Integer = Text.IndexOf(Label)
        Assert.True(i >= 0, "no """ & Label & """ in " & Text)
        ' Val skips spaces and reads the leading number, including an exponent. "…: 9.003 GPa"
        ' gives 9.003, and text with no leading number gives 0.
        Return Val(Text.Substring(i + Label.Length))
    End Function

    ' An indentation by the shipped Berkovich into a material of hardness H and reduced modulus Er,
    ' whose true contact area is AreaRatio times the ideal 24.5·hc²: loading P = Pmax·(h/hmax)² in
    ' ten steps, then ten unloading steps on P = K·(h − hf)², whose slope at hmax is
    ' S = 2·β·Er·√(A/π), with hc = hmax − ε·Pmax/(S/β) as the program takes it.
    Private Shared Function Indentation(ByVal Hardness As Double, ByVal Er As Double, ByVal hc As Double, Optional ByVal AreaRatio As Double = 1) As List(Of Object())
        ' Worked through for Indentation(9, 70, 0.5) with ideal area 24.5·hc²: A ≈ 24.5 × 0.25 =
        ' 6.125, so Pmax = 9 × 6.125 ≈ 55.1. (One GPa times one square micrometre is one
        ' millinewton.)
        Dim A As Double = AreaRatio * ProjectedArea("Berkovich", Test.IndenterAngle, CSng(hc))
        Dim Pmax As Double = Hardness * A
        ' S is about 2 × 1.034 × 70 × √(6.125/π) ≈ 202.1 mN/um for the example.
        Dim S As Double = 2 * Test.Indenter_Beta * Er * Math.Sqrt(A / Math.PI)
        ' This is the program's hc relation solved for hmax: 0.5 + 0.75 × 1.034 × 55.1/202.1 ≈ 0.5
        ' + 0.2115 = 0.7115.
        Dim hmax As Double = hc + Test.Indenter_Eta * Test.Indenter_Beta * Pmax / S
        ' For P = K·(h − hf)², the slope at hmax is 2·Pmax/(hmax − hf). Setting that equal to S
        ' gives hmax − hf = 2·Pmax/S ≈ 0.545, so hf ≈ 0.166.
        Dim hf As Double = hmax - 2 * Pmax / S
        ' K makes the unloading parabola pass through (hmax, Pmax), so the Maximum row is shared
        ' by both curves.
        Dim K As Double = Pmax / (hmax - hf) ^ 2
        Dim Rows As New List(Of Object())
        ' The first-contact row sits on the loading curve at a load of 0.1. Its depth is
        ' hmax·√(0.1/Pmax), about 0.7115 × 0.0426 ≈ 0.030 in the example.
        Rows.Add(Row("IC", 0, 0.1, hmax * Math.Sqrt(0.1 / Pmax)))
        For i As Integer = 1 To 10
            ' Ten equal depth steps at times 1 to 10. The tenth, at exactly (hmax, Pmax), is
            ' labelled Maximum. It is list item 10 and file row 11.
            Dim d As Double = hmax * i / 10
            Rows.Add(Row(If(i = 10, "Maximum", "Loading"), i, Pmax * (d / hmax) ^ 2, d))
        Next
        For i As Integer = 1 To 10
            ' Ten equal depth steps down to hf at times 11 to 20. The last has zero load, which
            ' gives 21 rows in all. Later checks rely on this count (point_count=21, 21 plot
            ' points).
            Dim d As Double = hmax - (hmax - hf) * i / 10
            Rows.Add(Row("Unloading", 10 + i, K * (d - hf) ^ 2, d))
        Next
        Return Rows
    End Function

    ' Opens frmAnalysis as the program does: frmStatic's Analysis tab.
    Private Shared Function OpenAnalysis() As frmAnalysis
        ' The form is reached through frmStatic's Analysis tab rather than opened directly, so the
        ' licence check and the set-up done by that tab run first.
        Dim Stat = Global.IBIS2.My.MyProject.Forms.frmStatic
        Stat.Show()
        Stat.cmdTabAnalysis.PerformClick()
        ' If the licence check refuses the tab, this assertion fails here, before any later click
        ' meets a form that is not open.
        Assert.True(FormOpen("Analysis"))
        Return Global.IBIS2.My.MyProject.Forms.frmAnalysis
    End Function

    Private Shared Sub CloseForms()
        ' Each step checks whether its form is open first, so CloseForms can run from a Finally
        ' after a test failed part way through.
        If FormOpen("Analysis") Then Global.IBIS2.My.MyProject.Forms.frmAnalysis.cmdClose.PerformClick()
        If FormOpen("Static") Then Global.IBIS2.My.MyProject.Forms.frmStatic.Close()
        ' The data window is only hidden, which is the same state the data button's second click
        ' leaves it in.
        If Global.IBIS2.My.MyProject.Forms.frmData.Visible Then Global.IBIS2.My.MyProject.Forms.frmData.Visible = False
        ' Closing frmStatic shows the controller window, and closing frmAnalysis starts the main
        ' menu's instrument timer; the next test starts without either.
        Global.IBIS2.My.MyProject.Forms.frmInstrument.Visible = False
        InstrumentTimer("Disabled")
    End Sub

    Private Shared Function Log() As String
        ' NewTest empties the log, so substring checks against this text see only the current
        ' test's lines.
        Return Global.IBIS2.My.MyProject.Forms.frmMainMenu.txtActivityLog.Text
    End Function

    ' Writes an area function file as SaveArray2ToFile writes garrAreaFunction: the "AF;BE;…"
    ' header record and column labels, then name, hc, A/Ai(raw), A/Ai(fitted), dP/dh/E*/β, tip.
    Private Shared Sub WriteAreaFile(ByVal Name As String, ByVal hc() As Double, ByVal Ratio() As Double, Optional ByVal Slope() As Double = Nothing)
        Dim Lines As New List(Of String)
        ' Field 2 "BE" is the tip type and 3 is the angle; field 4 (tip radius) and field 5
        ' (truncation) are read back by other tests. Field 5 is left empty here, so no truncation
        ' is written.
        Lines.Add("AF;BE;65.3;0.000;;0.000;,hc,A/Ai(Raw),A/Ai(Raw),dPdh/E/b,Tip radius")
        For i As Integer = 0 To hc.Length - 1
            ' Each row gets the same ratio in both the raw and fitted columns. Going through CSng
            ' rounds the values the way a Single stored by the program would be.
            Lines.Add("T.000," & CStr(CSng(hc(i))) & "," & CStr(CSng(Ratio(i))) & "," & CStr(CSng(Ratio(i))) & "," & If(Slope Is Nothing, "0", CStr(CSng(Slope(i)))) & ",0")
        Next
        File.WriteAllLines(Name, Lines)
    End Sub

    ' The specimen modulus that gives the reduced modulus Er with the shipped diamond tip.
    Private Shared Function SpecimenFor(ByVal Er As Double) As Double
        ' This inverts 1/Er = (1 − ν²)/E + (1 − νi²)/Ei for the specimen modulus E, using the
        ' indenter modulus and Poisson's ratios from the loaded parameters.
        Return (1 - Test.SpecimenPoissonsRatio ^ 2) / (1 / Er - (1 - Test.IndenterPoissonsRatio ^ 2) / Test.IndenterModulus)
    End Function

    ''' <summary>
    ''' Checks that the Analysis tab is refused with a blank licence and that the form then opens
    ''' with licence "M", so "N" is not the only licence accepted.
    ''' </summary>
    <Fact>
    Public Sub AnalysisTabNeedsTheNanoindentationLicence()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' NewTest set the licence to "N", so it is blanked here after the call
                           ' to make the tab refuse.
                           Setup.SoftwareLicence = ""
                           Dim Stat = Global.IBIS2.My.MyProject.Forms.frmStatic
                           Stat.Show()
                           Stat.cmdTabAnalysis.PerformClick()
                           ' Messages collects the text of message boxes, so the refusal is seen
                           ' without any dialog staying open.
                           Assert.Contains("Analysis function only available for Nanoindentation licence.", Messages)
                           Assert.False(FormOpen("Analysis"))
                           Setup.SoftwareLicence = "M"
                           Stat.cmdTabAnalysis.PerformClick()
                           Assert.True(FormOpen("Analysis"))
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    '==================== unload analysis ====================

    <Fact>
    Public Sub UnloadAnalysisGivesTheHardnessAndModulusTheCurveWasBuiltFrom()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' The file's true values are H = 9 GPa, Er = 70 and hc = 0.5 um, which
                           ' the analysis must recover.
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           Dim Frm = OpenAnalysis()
                           ' Power with the top 50% of the unload: the index fit should come out
                           ' at 2, the unload's true exponent.
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Power"
                           Frm.txthpNum.Text = "50"
                           Frm.cmdAnalysis.PerformClick()

                           Dim D = ReadBack("T.000")
                           ' FindMax gives the Maximum row (row 11 for these files), where the
                           ' analysis writes its results.
                           Dim m As Integer = FindMax(D)
                           ' Columns 10, 13, 14 and 17 are, in order, hc, Er, H and the specimen
                           ' modulus from SpecimenFor.
                           Near(0.5, D(10, m), 0.001)
                           Near(70, D(13, m), 0.003)
                           Near(9, D(14, m), 0.003)
                           Near(SpecimenFor(70), D(17, m), 0.003)
                           ' Column 27 is checked against 9000 × 0.09454857.
                           Near(9000 * 0.09454857, D(27, m), 0.003)
                           ' Work under the loading curve P = Pmax·(h/hmax)² and the unload.
                           Dim Pmax As Double = D(7, m), hmax As Double = D(8, m), hf As Double = D(8, UBound(D, 2))
                           ' Integrating the loading curve gives Pmax·hmax/3, about 55.1 ×
                           ' 0.7115/3 ≈ 13.1. Columns 18 and 19 together must make up that total.
                           Near(Pmax * hmax / 3, CDbl(D(18, m)) + CDbl(D(19, m)), 0.01)
                           ' The unload integral is K·(hmax − hf)³/3 = Pmax·(hmax − hf)/3, about
                           ' 55.1 × 0.545/3 ≈ 10.0, and column 19 alone must equal it.
                           Near(Pmax * (hmax - hf) / 3, D(19, m), 0.01)
                           ' Header field 10 marks the file as analysed, field 18 holds the method
                           ' and percentage, and field 14 holds the fitted power-law index.
                           Assert.Equal("True", Field(D, 10))
                           Assert.Equal("Power/50%", Field(D, 18))
                           Near(2, Val(Field(D, 14)), 0.01)
                           Assert.Contains("Unload Analysis completed.", Log())
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' A sphere of radius 10 um, no area correction: the test displacement (column 26) is the depth
    ' whose ideal area 2π·R·h is the contact area, plus ε·Pmax/S, so hc + (hmax − hc) = hmax.
    <Fact>
    Public Sub SphereUnloadTestDisplacementIsTheMaximumDepth()
        ' Checks that for a sphere, with no area correction, column 26 at the Maximum row equals
        ' the measured maximum depth in column 8.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' IndenterAngle is set to 10 here and, for the sphere, serves as the
                           ' radius in micrometres named in the comment above.
                           Test.IndenterType = "Sphere"
                           Test.IndenterAngle = 10
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Dim D = ReadBack("T.000")
                           Dim m As Integer = FindMax(D)
                           Near(D(8, m), D(26, m), 0.001)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub UnloadFitChoicesAndAutoAnalyse()
        ' Runs the same file through each unloading fit and checks Er, H and the label each one
        ' stores. It also covers too few points, auto-analyse, and the index relaxation box.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           ' Each call sets the method and percentage, re-analyses, and returns Er
                           ' (column 13), H (column 14) and header field 18 from the Maximum row
                           ' of the file read back.
                           Dim Result = Function(Method As String, Percent As String) As Object()
                                            Frm.cmbhpRegression.Text = Method
                                            Frm.txthpNum.Text = Percent
                                            Frm.cmdAnalysis.PerformClick()
                                            Dim D = ReadBack("T.000")
                                            Dim m As Integer = FindMax(D)
                                            Return New Object() {D(13, m), D(14, m), Field(D, 18)}
                                        End Function
                           ' A straight line through the top 30% is the chord: a lower slope.
                           Dim R = Result("Linear", "30")
                           ' A lower slope S means a larger ε·Pmax/S, so hc is smaller, the area
                           ' is smaller and H is higher. That is why the ranges sit below 70 and
                           ' above 9.
                           Assert.InRange(CDbl(R(0)), 60.0, 69.0)
                           Assert.InRange(CDbl(R(1)), 9.1, 10.5)
                           Assert.Equal("Linear/30%", R(2))
                           ' A parabola through the top points is the curve itself.
                           R = Result("Poly2", "30")
                           Near(70, R(0), 0.003)
                           Near(9, R(1), 0.003)
                           ' One unload point with m = 2 gives the slope; hc without β.
                           R = Result("Single", "30")
                           ' The single-point method gets a looser 3% tolerance than the 0.3% used
                           ' for Poly2.
                           Near(70, R(0), 0.03)
                           Near(9, R(1), 0.03)
                           Assert.Equal("Single/30%", R(2))
                           ' A parabola needs three points: 20% of ten unloads gives two.
                           R = Result("Poly2", "20")
                           ' The failed fit leaves H as a blank, not a number.
                           Assert.False(IsNumeric(R(1)))
                           Assert.Contains("Insufficient number of points for regression", Log())
                           Assert.Contains("**Problems Encountered: Unload Analysis", Log())
                           ' The collected problems are logged whole: the module's line and the file's.
                           Assert.Contains(vbLf & "T.000 Step 1.", Log())
                           Assert.Contains("Error analysing data: T.000" & vbCrLf, Log())
                           ' Auto-analyse tries Poly2 first and shows the method it kept.
                           Frm.chkInstrumentAutoAnalyse.Checked = True
                           ' Linear is chosen but auto-analyse overrides it, so the values are
                           ' those of the exact parabola fit. The box is updated to show Poly2.
                           R = Result("Linear", "30")
                           Near(70, R(0), 0.003)
                           Assert.Equal("Poly2/30%", R(2))
                           Assert.Equal("Poly2", Frm.cmbhpRegression.Text)
                           Frm.chkInstrumentAutoAnalyse.Checked = False
                           ' A power-law fit with the index's relaxation 0 keeps the index at its
                           ' start, 2, on an unload of index 1.8.
                           Dim Rows = Indentation(9, 70, 0.5)
                           ' List item 10 is the Maximum row (Pmax, hmax) and item 20 is the last
                           ' unload row at hf.
                           Dim hm As Double = Rows(10)(8), hf As Double = Rows(20)(8)
                           For i As Integer = 11 To 20
                               ' Each unload load is rewritten as Pmax·((h − hf)/(hm − hf))^1.8.
                               ' Depths are unchanged, so the curve still runs from (hm, Pmax) to
                               ' (hf, 0), but with index 1.8.
                               Rows(i)(7) = CSng(Rows(10)(7) * ((Rows(i)(8) - hf) / (hm - hf)) ^ 1.8)
                           Next
                           WriteDataFile("T.000", Rows)
                           Frm.txtRlxm.Text = "0"
                           Result("Power", "50")
                           ' With relaxation 0 the stored index is exactly 2.0, not the 1.8 of the
                           ' data.
                           Assert.Equal(2.0, Val(Field(ReadBack("T.000"), 14)))
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub AreaCorrectionFromTheAfnFileAndWithoutOne()
        ' Covers the area correction: loaded from a browsed .afn file, and switched off again when
        ' no file is named.
        Behind.Run(Sub()
                       Try
                           Dim Folder = NewTest()
                           ' The tip's true area is 1.21 times the ideal one at every depth.
                           WriteDataFile("T.000", Indentation(9, 70, 0.5, 1.21))
                           ' A constant ratio at depths 0.1 to 0.9 covers hc = 0.5 whatever
                           ' interpolation is used between rows.
                           WriteAreaFile(Folder & "Tip.afn", {0.1, 0.3, 0.5, 0.7, 0.9}, {1.21, 1.21, 1.21, 1.21, 1.21})
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           ' The browse button takes its file name from the Files queue instead of
                           ' showing a dialog, so the name is queued before the click.
                           Files.Enqueue(Folder & "Tip.afn")
                           Frm.cmdBrowseAreaFunctionFile.PerformClick()
                           Assert.EndsWith("Tip.afn", Test.AreaFunctionFile)
                           Frm.chkAreaCorrection.Checked = True
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Dim D = ReadBack("T.000")
                           Dim m As Integer = FindMax(D)
                           Near(9, D(14, m), 0.003)
                           Near(70, D(13, m), 0.003)
                           ' Header field 19 records the area ratio used at the analysed hc.
                           Near(1.21, Val(Field(D, 19)), 0.001)
                           ' With no file named the correction is switched off on the form too.
                           Test.AreaFunctionFile = ""
                           Frm.cmdAnalysis.PerformClick()
                           Assert.False(Frm.chkAreaCorrection.Checked)
                           D = ReadBack("T.000")
                           ' Without the correction the ideal area is 1.21 times too small, so H =
                           ' P/A comes out as 9 × 1.21 ≈ 10.89.
                           Near(9 * 1.21, D(14, m), 0.003)
                           ' Er scales with S/√A, so the smaller area gives 70 × √1.21 = 77.
                           Near(70 * 1.1, D(13, m), 0.003)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub DataLimitCapsTheFilesAnalysed()
        ' With a data limit of 1 and two files selected, only T.000 is analysed. T.001's H stays
        ' blank and the limit message is logged.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           WriteDataFile("T.001", Indentation(9, 70, 0.4))
                           State.SoftwareDataLimit = 1
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Dim D = ReadBack("T.000")
                           Near(9, D(14, FindMax(D)), 0.003)
                           D = ReadBack("T.001")
                           Assert.False(IsNumeric(D(14, FindMax(D))))
                           Assert.Contains("Number of files > allowed restriction", Log())
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    '==================== calibration, corrections, creep, adjust, clear, comment, Cf, slope ====================

    <Fact>
    Public Sub CalibrationAnalysisFitsTheCalibratorAgainstTheSensor()
        ' For a force calibration, the analysis fits calibrator readings against sensor readings.
        ' It writes the fit into the file and marks the file analysed, but not when the fit cannot
        ' be made.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           Test.IndenterType = "ForceCal"
                           ' Calibrator reading (column 2) against the force sensor (column 3),
                           ' with a hold at the maximum and an unload.
                           Dim Rows As New List(Of Object())
                           For i As Integer = 1 To 11
                               ' Sensor loads are 1.5, 3 … 12 for i = 1 to 8, then 12 at the hold,
                               ' then 9 and 6 on the unload.
                               Dim P As Double = If(i <= 8, i * 1.5, 12 - 3 * (i - 9))
                               ' The calibrator value 0.05 + 1.02·P goes in the force columns (2
                               ' and 7) and the sensor value P in the depth columns (3 and 8), so
                               ' the expected fit has slope 1.02 and intercept 0.05.
                               Rows.Add(Row(If(i < 8, "Loading", If(i = 8, "Maximum", If(i = 9, "Max Hold", "Unloading"))), i, 0.05 + 1.02 * P, P))
                           Next
                           WriteDataFile("T.000", Rows)
                           Dim Frm = OpenAnalysis()
                           ' With the ForceCal indenter type, the form opens with Linear as the
                           ' regression.
                           Assert.Equal("Linear", Frm.cmbhpRegression.Text)
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmdAnalysis.PerformClick()
                           Dim D = ReadBack("T.000")
                           Assert.Equal("PCal (mN)", D(7, 0))
                           ' Row 8 is the Maximum row. Column 13 gets the slope and column 14 the
                           ' intercept.
                           Near(1.02, D(13, 8), 0.001)
                           Near(0.05, D(14, 8), 0.01)
                           Near(1, Val(Field(D, 5)), 0.001)
                           ' Each row's column 7 holds the fit at its own sensor reading.
                           For r As Integer = 1 To 11
                               ' The fit overwrites column 7. For example, a sensor reading of 12
                               ' gives 0.05 + 12.24 = 12.29.
                               Near(0.05 + 1.02 * CDbl(D(8, r)), D(7, r), 0.001)
                           Next
                           Assert.Equal("True", Field(D, 10))
                           Assert.Contains("Calibration Analysis completed.", Log())
                           ' A parabola through two points gives no calibration, and none is stored.
                           WriteDataFile("T.001", Rows.GetRange(6, 2))
                           ' Refresh makes T.001 appear in the list, and only index 1 is then
                           ' selected so T.000 is left alone.
                           Frm.lstFiles.Refresh()
                           Frm.lstFiles.ClearSelected()
                           Frm.lstFiles.SetSelected(1, True)
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Assert.NotEqual("True", Field(ReadBack("T.001"), 10))
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' The drift rate and compliance land in the header fields that DriftApply, the
    ' reports and the data window read (TestFieldNames).
    <Fact>
    Public Sub CorrectionsWriteDriftAndComplianceWhereTheReadersFindThem()
        ' Drift at the maximum, or at the unload hold, and frame compliance are applied together.
        ' The tests check the header fields they are stored in, the corrected depths, and the
        ' report lines that read them.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' Loading to 10 mN, a hold at maximum creeping 0.002 um/s, an unload,
                           ' and a hold at the end creeping 0.003 um/s.
                           Dim Rows As New List(Of Object())
                           For i As Integer = 1 To 5
                               ' Loads of 2 to 10 mN, one second apart.
                               Rows.Add(Row(If(i = 5, "Maximum", "Loading"), i, 2 * i, 0.1 * i))
                           Next
                           For i As Integer = 6 To 10
                               ' During the hold the depth rises by 0.002 um each second, so the
                               ' drift rate at maximum is 0.002 um/s.
                               Rows.Add(Row("Max Hold", i, 10, 0.5 + 0.002 * (i - 5)))
                           Next
                           For i As Integer = 11 To 14
                               Rows.Add(Row("Unloading", i, 10 - 2 * (i - 10), 0.51 - 0.05 * (i - 10)))
                           Next
                           For i As Integer = 15 To 19
                               ' During the unload hold the depth rises by 0.003 um each second.
                               Rows.Add(Row("Unload Hold", i, 2, 0.31 + 0.003 * (i - 15)))
                           Next
                           WriteDataFile("T.000", Rows)
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.chkThermalDrift.Checked = True
                           Frm.optTDMax.Checked = True
                           Frm.chkCompliance.Checked = True
                           ' The compliance box gets 0.001 um/mN.
                           Frm.txtCf.Text = "0.001"
                           ' Initial penetration is switched off so it does not shift the depths
                           ' checked below.
                           Frm.chkInitialPenetration.Checked = False
                           Frm.cmdCorrections.PerformClick()

                           Dim D = ReadBack("T.000")
                           ' TestFieldNames.ThermalDriftMax and CompCorrection: fields 5 and 11.
                           Near(0.002, Val(Field(D, 5)), 0.001)
                           Assert.Equal(0, Val(Field(D, 3)))
                           Near(0.001, Val(Field(D, 11)), 0.001)
                           ' DriftApply took the rate from field 5, CfApply the compliance, on every row.
                           For r As Integer = 1 To UBound(D, 2)
                               ' Corrected depth is raw depth − rate·time − Cf·load. For the hold
                               ' row at t = 6: 0.502 − 0.012 − 0.010 = 0.480.
                               Near(CDbl(D(3, r)) - 0.002 * CDbl(D(1, r)) - 0.001 * CDbl(D(7, r)), D(8, r), 0.0001)
                           Next
                           ' The report reads the rate back from field 5 and the compliance from 11.
                           Frm.cmdTabResults.PerformClick()
                           Frm.optDetailed.Checked = True
                           Frm.cmdPrintResults.PerformClick()
                           ' The report goes to T.tmp in the test folder, where it is read whole.
                           Dim Report As String = File.ReadAllText("T.tmp")
                           Assert.Contains("Thermal drift :" & vbTab & "2.00E-003 um/sec @ max load", Report)
                           Assert.Contains(" Frame compliance         : 0.001 um/mN", Report)

                           ' At the unload hold the rate goes to field 3 and field 5 is cleared.
                           Frm.cmdTabAnalysis.PerformClick()
                           Frm.optTDUnload.Checked = True
                           Frm.cmdCorrections.PerformClick()
                           D = ReadBack("T.000")
                           Near(0.003, Val(Field(D, 3)), 0.001)
                           Assert.Equal(0, Val(Field(D, 5)))
                           For r As Integer = 1 To UBound(D, 2)
                               ' The expected values are again computed from raw column 3, so
                               ' switching to the unload hold replaces the earlier drift
                               ' correction rather than adding to it.
                               Near(CDbl(D(3, r)) - 0.003 * CDbl(D(1, r)) - 0.001 * CDbl(D(7, r)), D(8, r), 0.0001)
                           Next
                           Assert.Contains("Corrections completed.", Log())
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub InitialPenetrationCorrectionShiftsTheDepths()
        ' The loading line is extrapolated back to zero load, and every depth moves by the offset
        ' found.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' Contact began 0.02 um before the first reading: P = 20·(h + 0.02).
                           Dim Rows As New List(Of Object())
                           Rows.Add(Row("IC", 0, 0.5, 0.005))
                           For i As Integer = 1 To 8
                               ' Loads follow P = 20·(h + 0.02), running from 1.4 to 8.4 mN at
                               ' depths 0.05 to 0.4.
                               Rows.Add(Row(If(i = 8, "Maximum", "Loading"), i, 20 * (0.05 * i + 0.02), 0.05 * i))
                           Next
                           For i As Integer = 1 To 4
                               Rows.Add(Row("Unloading", 8 + i, 8.4 - 2 * i, 0.4 - 0.03 * i))
                           Next
                           WriteDataFile("T.000", Rows)
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.chkInitialPenetration.Checked = True
                           Frm.cmbhiRegression.Text = "Linear"
                           ' A linear fit over 6 loading points crosses P = 0 at h = −0.02, so the
                           ' offset is 0.02.
                           Frm.txthiNum.Text = "6"
                           Frm.cmdCorrections.PerformClick()
                           Dim D = ReadBack("T.000")
                           ' TestFieldNames.InitHeight: field 4, where hiApply and the reports read it.
                           Near(0.02, Val(Field(D, 4)), 0.001)
                           ' hiApply took the offset back from field 4.
                           For r As Integer = 1 To UBound(D, 2)
                               ' Every row, the IC row included, gets raw depth + 0.02.
                               Near(CDbl(D(3, r)) + 0.02, D(8, r), 0.0001)
                           Next
                           ' A row whose depth is not a number is reported, not passed over.
                           D(3, UBound(D, 2)) = " " : D(8, UBound(D, 2)) = " "
                           SaveArray2ToFile(D, "T.000", False)
                           ' The error dialog is answered with its Ignore button from the Answers
                           ' queue, so the run continues and its message is captured.
                           Answers.Enqueue("cmdIgnore")
                           Frm.cmdCorrections.PerformClick()
                           Assert.Contains(Messages, Function(M) M.Contains("applying initial penetration correction"))
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' The truncation correction, which only a test file's own line switches on, in the static
    ' run's analysis: every depth moves by the truncation held in field 5 of the area function.
    <Fact>
    Public Sub StaticRunTruncationCorrectionAddsTheAreaFunctionsTruncation()
        ' Enables the truncation correction through lines of the test file itself, then runs a
        ' one-file static test with auto-analyse, and checks that depths move by the .afn file's
        ' truncation.
        Behind.Run(Sub()
                       Try
                           Dim Folder = NewTest()
                           ' Header field 5 holds a truncation of 0.02, with two rows whose ratio
                           ' is 1.
                           File.WriteAllLines(Folder & "Tip.afn", {"AF;BE;65.3;0.000;0.02;0.000;,hc,A/Ai(Raw),A/Ai(Fitted),dPdh/E/b,Tip radius", "T.000,0.1,1,1,0,0", "T.000,0.5,1,1,0,0"})
                           Dim Lines = File.ReadAllLines(Folder & "T.tst")
                           For i As Integer = 0 To Lines.Length - 1
                               ' The test file's lines end in a description, so the file name is
                               ' put in front of the calibration-file line's own text.
                               If Lines(i).EndsWith(" Indenter calibration file") Then Lines(i) = "Tip.afn" & Lines(i)
                               ' The first character of each enable line is replaced by "1",
                               ' leaving the rest of the line as it was.
                               If Lines(i).EndsWith(" Enable area correction") Or Lines(i).EndsWith(" Enable Truncation correction") Then Lines(i) = "1" & Lines(i).Substring(1)
                           Next
                           File.WriteAllLines(Folder & "T.tst", Lines)
                           ' The parameters are read again so the edited lines take effect before
                           ' the static run.
                           ReadTestParameters(State.TestParameterFile, True)
                           ' Auto-analyse is switched on so the static run analyses the file it
                           ' has just written.
                           Setup.InstrumentAutoAnalyse = True
                           Dim Stat = Global.IBIS2.My.MyProject.Forms.frmStatic
                           Stat.Show()
                           StaticTests.EnterShortTest(Stat, 1)
                           Stat.cmdStaticTest.PerformClick()
                           Dim D = ReadBack("T.000")
                           For r As Integer = 1 To UBound(D, 2)
                               ' Each depth is the raw depth plus the 0.02 truncation, for every
                               ' row of the file written by the run.
                               Near(CDbl(D(3, r)) + 0.02, D(8, r), 0.0001)
                           Next
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' A load to 10 mN held for ten seconds, with the hold's depth² growing as C·J(t) for the creep
    ' compliance J of the composite modulus, C = π/2·Pmax·cot ψ for the equivalent cone.
    Private Shared Sub WriteCreepFile(ByVal Name As String, ByVal J As Func(Of Double, Double))
        ' The equivalent cone angle is converted to radians for Math.Tan.
        Dim Psi As Double = EquivalentConeAngle(Test.IndenterAngle, "Berkovich") * Math.PI / 180
        ' With Pmax = 10, C = π/2 × 10/tan ψ, so h² = C·J(t) holds for a creep compliance J.
        Dim C As Double = Math.PI / 2 * 10 / Math.Tan(Psi)
        Dim Rows As New List(Of Object())
        For i As Integer = 1 To 5
            Rows.Add(Row(If(i = 5, "Maximum", "Loading"), i, 2 * i, 0.1 * i))
        Next
        For i As Integer = 0 To 10
            ' Eleven hold rows at times 6 to 16 evaluate J at t = 0 to 10, so each model's time
            ' runs from the start of the hold.
            Rows.Add(Row("Max Hold", 6 + i, 10, Math.Sqrt(C * J(i))))
        Next
        For i As Integer = 1 To 4
            Rows.Add(Row("Unloading", 16 + i, 10 - 2 * i, 0.5 - 0.05 * i))
        Next
        WriteDataFile(Name, Rows)
    End Sub

    <Fact>
    Public Sub CreepFitsMaxwellAndVoigtModels()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' Composite moduli of specimen moduli 72 and E2 = SpecimenFor(100).
                           Dim Er As Double = CompositeModulus(72, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
                           ' The creep term t/500 makes the Maxwell viscosity 500.
                           WriteCreepFile("T.000", Function(t) 1 / Er + t / 500)
                           ' A retardation of (1 − e^(−t/3))/100 gives a second modulus whose
                           ' composite value is 100. The viscosity is then 100 × 3 = 300.
                           WriteCreepFile("T.001", Function(t) 1 / Er + (1 - Math.Exp(-t / 3)) / 100)
                           ' Adding t/5000 to the Voigt term adds a series viscosity of 5000, and
                           ' the retardation viscosity 300 is kept.
                           WriteCreepFile("T.002", Function(t) 1 / Er + (1 - Math.Exp(-t / 3)) / 100 + t / 5000)
                           Dim Frm = OpenAnalysis()
                           Frm.cmdTabCreep.PerformClick()
                           ' Each fit selects one file only, sets the model and starting values,
                           ' and runs it. The results come back in the same text boxes.
                           Dim Fit = Sub(File As Integer, Model As String, Start As String())
                                         Frm.lstFiles.ClearSelected()
                                         Frm.lstFiles.SetSelected(File, True)
                                         Frm.cmbCreepModel.Text = Model
                                         Frm.txtE1.Text = Start(0) : Frm.txtE2.Text = Start(1)
                                         Frm.txtViscosity.Text = Start(2) : Frm.txtViscosity2.Text = Start(3)
                                         Frm.cmdCreepFit.PerformClick()
                                     End Sub
                           Fit(0, "Maxwell", {"100", "100", "100000", "100000"})
                           Near(72, Val(Frm.txtE1.Text), 0.002)
                           Near(500, Val(Frm.txtViscosity.Text), 0.002)
                           Dim D = ReadBack("T.000")
                           ' The results are stored in the Maximum row (row 5 of these files): E1
                           ' in column 20 and viscosity in column 22.
                           Near(72, D(20, 5), 0.002)
                           Near(500, D(22, 5), 0.002)
                           ' The Voigt fits start from the boxes, near the answer.
                           Fit(1, "Voigt-3", {"70", "95", "250", "0"})
                           Near(72, Val(Frm.txtE1.Text), 0.002)
                           Near(SpecimenFor(100), Val(Frm.txtE2.Text), 0.002)
                           Near(300, Val(Frm.txtViscosity.Text), 0.005)
                           Fit(2, "Voigt-4", {"70", "95", "4000", "250"})
                           Near(72, Val(Frm.txtE1.Text), 0.002)
                           Near(SpecimenFor(100), Val(Frm.txtE2.Text), 0.002)
                           Near(5000, Val(Frm.txtViscosity.Text), 0.005)
                           Near(300, Val(Frm.txtViscosity2.Text), 0.005)
                           D = ReadBack("T.002")
                           ' The Voigt-4 file's second viscosity goes to column 23.
                           Near(300, D(23, 5), 0.005)
                           Assert.False(Log().Contains("Problems Encountered"), Log())
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub AdjustClearCommentAndAfmArea()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           ' A copy of the raw file taken before any analysis, used as the
                           ' reference for Adjust.
                           Dim Before = ReadBack("T.000")
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           ' Clear blanks the results and resets the header fields.
                           Frm.cmdClear.PerformClick()
                           Dim D = ReadBack("T.000")
                           Dim m As Integer = FindMax(D)
                           For c As Integer = 10 To 14
                               Assert.Equal(" ", D(c, m))
                           Next
                           Assert.Equal("False", Field(D, 10))
                           ' After Clear, header field 10 reads "False" and field 7 reads "0".
                           Assert.Equal("0", Field(D, 7))
                           ' Adjust: a force calibration factor twice the sensor's doubles forces.
                           Frm.cmdTabOther.PerformClick()
                           ' The force factor is twice the sensor's and the depth factor equals
                           ' the sensor's, so only forces change.
                           Frm.txtForceCalA.Text = CStr(2 * ForceSensor.RangeCalFactor_A)
                           Frm.txtDepthCal.Text = CStr(DepthSensor.RangeCalFactor_A)
                           Frm.cmdAdjust.PerformClick()
                           D = ReadBack("T.000")
                           For r As Integer = 1 To UBound(D, 2)
                               ' Both raw column 2 and clean column 7 become twice the original
                               ' force.
                               Near(2 * CDbl(Before(2, r)), D(2, r), 0.0001)
                               Near(2 * CDbl(Before(2, r)), D(7, r), 0.0001)
                               ' The clean depth equals the original raw depth, so Adjust also
                               ' undid the analysis's changes to column 8.
                               Near(CDbl(Before(3, r)), D(8, r), 0.0001)
                           Next
                           ' The comment goes to field 13 and the AFM area to field 15, and both
                           ' are shown again when the file is chosen.
                           Frm.txtFileComment.Text = "Fused silica 1"
                           Frm.cmdSetComment.PerformClick()
                           ' Header fields are separated by ';', so a comment containing one is
                           ' refused and the earlier comment stays.
                           Frm.txtFileComment.Text = "a;b"
                           Frm.cmdSetComment.PerformClick()
                           Assert.Contains("Invalid character in comment.", Messages)
                           Frm.cmdTabAnalysis.PerformClick()
                           ' The advanced-user box is checked before the AFM area is set.
                           Frm.chkInstrumentAdvancedUser.Checked = True
                           Frm.txtAFMArea.Text = "4.5"
                           Frm.cmdAFMAreaSet.PerformClick()
                           D = ReadBack("T.000")
                           Assert.Equal("Fused silica 1", Field(D, 13))
                           Assert.Equal("4.5", Field(D, 15))
                           ' The box is emptied and the files reselected, so the values that
                           ' reappear can only come from header fields 13 and 15.
                           Frm.txtFileComment.Text = ""
                           Frm.cmdSelectAll.PerformClick()
                           Assert.Equal("Fused silica 1", Frm.txtFileComment.Text)
                           Assert.Equal("4.5", Frm.txtAFMArea.Text)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub FrameComplianceAndScratchSlope()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' Analysed rows whose 1/S = 0.002 + 0.01/hc; lateral distance and
                           ' depth along a slope of 0.01.
                           For f As Integer = 0 To 1
                               Dim Rows As New List(Of Object())
                               For i As Integer = 1 To 4
                                   ' hc runs 0.1 to 0.4 in file 0 and 0.15 to 0.45 in file 1, so
                                   ' the fit gets eight distinct points.
                                   Dim hc As Double = 0.1 * i + 0.05 * f
                                   Dim R = Row(If(i = 4, "Maximum", "Loading"), i, i, hc + 0.05)
                                   R(10) = CSng(hc)
                                   ' Column 12 is S with 1/S = 0.002 + 0.01/hc, so the intercept
                                   ' of 1/S against 1/hc is the compliance, 0.002.
                                   R(12) = CSng(1 / (0.002 + 0.01 / hc))
                                   ' Lateral distance in column 6 runs 10 to 45, and the depth in
                                   ' column 8 rises 0.01 um per um of it.
                                   R(6) = CSng(10 * i + 5 * f)
                                   R(8) = CSng(0.05 + 0.01 * (10 * i + 5 * f))
                                   Rows.Add(R)
                               Next
                               WriteDataFile("T.00" & f, Rows)
                           Next
                           ' A scratch test's own stored compliance is shown.
                           Test.ScratchEnable = True
                           Test.Analysis_Cf = 0.00123
                           Dim Frm = OpenAnalysis()
                           ' A scratch test's stored Cf appears in the box with six decimals.
                           Assert.Equal("0.001230", Frm.txtCf.Text)
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmdTabOther.PerformClick()
                           Frm.txtCFDel.Text = "0"
                           Frm.cmdCf.PerformClick()
                           Assert.EndsWith("um/mN", Frm.lblCf.Text)
                           ' Val reads the number at the start of the label, which must be about
                           ' 0.002.
                           Near(0.002, Val(Frm.lblCf.Text), 0.005)
                           ' The fit drawn as it runs goes to the chosen plot 2, scaled to the
                           ' lateral distances 10…45.
                           Frm.optPlot1.Checked = True
                           Frm.chkSlopeAnimate.Checked = True
                           Frm.cmdSlopeCalc.PerformClick()
                           ' The slope label uses four decimals and "um/um", and the value is also
                           ' stored in Test.ScratchSlope.
                           Assert.Equal("0.0100um/um", Frm.lblSlopeResult.Text)
                           Near(0.01, Test.ScratchSlope, 0.001)
                           Assert.Equal(Plot1.Title, Plot1.lblCaption.Text)
                           ' Plot 2 takes its caption from its title, and its x axis must reach at
                           ' least 45, the largest lateral distance.
                           Assert.True(Plot1.XAxisMax >= 45, "Plot 2 drawn to x " & Plot1.XAxisMax)
                           ' With no file selected there is no point to fit.
                           Frm.lstFiles.ClearSelected()
                           Frm.cmdSlopeCalc.PerformClick()
                           Assert.Contains("Insufficient number of data points.", Messages)
                           ' The slope error ends in State.Msg_AbortMessage as well as in a
                           ' message box, and so does the compliance error below.
                           Assert.Contains("Error in slope calculation.", State.Msg_AbortMessage)
                           Frm.cmdCf.PerformClick()
                           Assert.Contains("Error in compliance calculation.", State.Msg_AbortMessage)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    '==================== area function ====================

    <Fact>
    Public Sub AreaFunctionCreatedFromAnalysedFilesSavedPlottedAndReported()
        ' Builds an area function from three analysed files, then plots it, saves it as .afn and
        ' reports it.
        Behind.Run(Sub()
                       Try
                           Dim Folder = NewTest()
                           Dim Depths() As Double = {0.3, 0.5, 0.8}
                           For f As Integer = 0 To 2
                               ' Depths 0.3, 0.5 and 0.8, all with area ratio 1.21, so each file
                               ' gives one row at its own hc.
                               WriteDataFile("T.00" & f, Indentation(9, 70, Depths(f), 1.21))
                           Next
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Frm.cmdTabOther.PerformClick()
                           Frm.optModulus.Checked = True
                           ' The modulus route is given the specimen modulus that gives Er = 70,
                           ' so each row's area ratio must come out at 1.21.
                           Frm.txtESpecimen.Text = CStr(SpecimenFor(70))
                           Frm.cmdAreaCreate.PerformClick()
                           Assert.Equal(3, UBound(garrAreaFunction, 2))
                           ' Header field 2 carries the tip type, "BE" for the Berkovich.
                           Assert.Equal("BE", ReadRecord(garrAreaFunction(0, 0), 2, ";"))
                           ' Each row's tip radius is its own hc·(√1.21 − 1)·(1/(1 − sin θ) − 1).
                           Dim Cone As Double = 1 / (1 - Math.Sin(Math.PI / 180 * EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType))) - 1
                           For r As Integer = 1 To 3
                               Near(Depths(r - 1), garrAreaFunction(1, r), 0.001)
                               Near(1.21, garrAreaFunction(2, r), 0.003)
                               ' √1.21 − 1 = 0.1, so the expected radius is 0.1·hc·Cone. For
                               ' example, hc 0.5 gives 0.05·Cone.
                               Near(Depths(r - 1) * 0.1 * Cone, garrAreaFunction(5, r), 0.03)
                           Next
                           ' Plot
                           Frm.cmdAreaFunction.PerformClick()
                           Assert.True(Plot0.Visible)
                           Assert.Equal("hc", Plot0.XAxis)
                           ' Save
                           Files.Enqueue(Folder & "New.afn")
                           Frm.cmdSaveAreaFile.PerformClick()
                           ' Saving switches the area correction on.
                           Assert.True(Frm.chkAreaCorrection.Checked)
                           ' Six columns (0 to 5) match the .afn layout: name, hc, the two ratios,
                           ' slope and tip radius.
                           Dim A(5, 0) As Object
                           ReadArray2FromFile(A, Folder & "New.afn", False)
                           Assert.Equal(3, UBound(A, 2))
                           Near(1.21, A(2, 2), 0.003)
                           Assert.StartsWith("AF;BE;65.3;", CStr(A(0, 0)))
                           ' Report
                           Frm.chkPrinter.Checked = False
                           Frm.cmdAreaFilePrint.PerformClick()
                           Dim Report As String = File.ReadAllText("T.tmp")
                           Assert.Contains("Area Function File Report", Report)
                           Assert.Contains("Indenter type:BE", Report)
                           ' The report row for hc 0.5 shows three decimals: "0.500 1.210".
                           Assert.Contains("0.500 1.210", Report)
                           Assert.Contains("Report saved as file: T.tmp", Messages)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' chkMartens arrives as True (-1), and the Martens branch must run.
    <Fact>
    Public Sub MartensAreaFunctionTakesTheSurfaceAreaBranch()
        ' Runs the same area function from hardness with chkMartens off and then on. The on case
        ' must give the ratio from the surface-area formula.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           WriteDataFile("T.000", Indentation(9, 70, 0.5, 1.21))
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Frm.cmdTabOther.PerformClick()
                           Frm.optHardness.Checked = True
                           Frm.txtHSpecimen.Text = "9"
                           Frm.chkMartens.Checked = False
                           Frm.cmdAreaCreate.PerformClick()
                           ' With Martens off, the projected-area route gives back the file's
                           ' 1.21.
                           Near(1.21, garrAreaFunction(2, 1), 0.003)
                           Frm.chkMartens.Checked = True
                           Frm.cmdAreaCreate.PerformClick()
                           Dim D = ReadBack("T.000")
                           Dim m As Integer = FindMax(D)
                           Dim P As Single = D(7, m), h As Single = D(8, m), hc As Single = D(10, m)
                           ' h1 is the depth change that scales the actual area at h up to P/9.
                           ' The expected ratio is ((hc + h1)/hc)².
                           Dim h1 As Double = h * (Math.Sqrt(P / 9 / ActualArea("Berkovich", Test.IndenterAngle, h)) - 1)
                           Near(((hc + h1) / hc) ^ 2, garrAreaFunction(2, 1), 0.003)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' A sphere of radius 10 um: from hardness the true area is P/H (column 7, load), against the
    ' ideal 2π·R·hc.
    <Fact>
    Public Sub SphereAreaFunctionFromHardnessTakesTheLoad()
        ' Covers a sphere's area function taken from hardness and load on a file with one analysed
        ' row.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           Test.IndenterType = "Sphere"
                           Test.IndenterAngle = 10
                           ' The load 9 × 1.21 × 2π × 10 × 0.2 ≈ 136.8 mN makes P/H exactly 1.21
                           ' times the ideal sphere area at hc = 0.2.
                           Dim R = Row("Maximum", 1, 9 * 1.21 * Math.PI * 2 * 10 * 0.2, 0.3)
                           ' The row is given an analysed hc of 0.2 in column 10 and an S of 500
                           ' in column 12, since no analysis runs first.
                           R(10) = CSng(0.2) : R(12) = CSng(500)
                           WriteDataFile("T.000", New List(Of Object()) From {Row("IC", 0, 0.1, 0.01), R})
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmdTabOther.PerformClick()
                           Frm.optHardness.Checked = True
                           Frm.txtHSpecimen.Text = "9"
                           Frm.cmdAreaCreate.PerformClick()
                           ' The header's tip-type field becomes "SP" for a sphere.
                           Assert.Equal("SP", ReadRecord(garrAreaFunction(0, 0), 2, ";"))
                           Near(1.21, garrAreaFunction(2, 1), 0.001)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub AreaFunctionFittedToKnownPointsAndLoadedAgain()
        Behind.Run(Sub()
                       Try
                           Dim Folder = NewTest()
                           Dim hc() As Double = {0.1, 0.2, 0.3, 0.4, 0.5, 0.6, 0.7, 0.8}
                           ' Points lie exactly on 1.6 − 1.2·hc + 0.8·hc², so the fitted column
                           ' must reproduce them.
                           Dim Quad = Function(x As Double) 1.6 - 1.2 * x + 0.8 * x * x
                           WriteAreaFile(Folder & "Tip.afn", hc, Array.ConvertAll(hc, Function(x) Quad(x)))
                           Dim Frm = OpenAnalysis()
                           Files.Enqueue(Folder & "Tip.afn")
                           Frm.cmdBrowseAreaFunctionFile.PerformClick()
                           Frm.cmdTabOther.PerformClick()
                           Frm.cmbAreaFit.Text = "Poly2"
                           Frm.cmdAreaFit.PerformClick()
                           ' The fit relabels column 3 "A/Ai(Fitted)" and fills it.
                           Assert.Equal("A/Ai(Fitted)", garrAreaFunction(3, 0))
                           For r As Integer = 1 To 8
                               Near(Quad(hc(r - 1)), garrAreaFunction(3, r), 0.001)
                           Next
                           Files.Enqueue(Folder & "Fitted.afn")
                           Frm.cmdSaveAreaFile.PerformClick()
                           ' Loading the saved file brings the fitted values back.
                           ReDim garrAreaFunction(5, 0)
                           Frm.cmdTabAnalysis.PerformClick()
                           Files.Enqueue(Folder & "Fitted.afn")
                           Frm.cmdBrowseAreaFunctionFile.PerformClick()
                           Assert.Equal(8, UBound(garrAreaFunction, 2))
                           Assert.Equal("A/Ai(Fitted)", garrAreaFunction(3, 0))
                           Near(Quad(0.5), garrAreaFunction(3, 5), 0.001)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub AreaFitChoices()
        Behind.Run(Sub()
                       Try
                           Dim Folder = NewTest()
                           Dim hc() As Double = {0.1, 0.2, 0.3, 0.4, 0.5}
                           ' dP/dh/E*/β grows as 2·√(24.5/π)·(hc + 0.01) for a tip truncated by 0.01 um.
                           Dim Slope = Array.ConvertAll(hc, Function(x) 2 * Math.Sqrt(24.5 / Math.PI) * (x + 0.01))
                           WriteAreaFile(Folder & "Tip.afn", hc, {1.5, 1.4, 1.3, 1.2, 1.1}, Slope)
                           Dim Frm = OpenAnalysis()
                           ' Every fit reloads Tip.afn first, so each method starts from the file
                           ' just written and not from the previous fit.
                           Dim Fit = Sub(Method As String)
                                         Frm.cmdTabAnalysis.PerformClick()
                                         Files.Enqueue(Folder & "Tip.afn")
                                         Frm.cmdBrowseAreaFunctionFile.PerformClick()
                                         Frm.cmdTabOther.PerformClick()
                                         Frm.cmbAreaFit.Text = Method
                                         Frm.cmdAreaFit.PerformClick()
                                     End Sub
                           Fit("Linear")
                           ' 1.5 down to 1.1 is exactly linear, so the fit must hit 1.3 and 1.1.
                           Near(1.3, garrAreaFunction(3, 3), 0.001)
                           Near(1.1, garrAreaFunction(3, 5), 0.001)
                           ' A centred 3-point mean leaves the end points as measured.
                           WriteAreaFile(Folder & "Tip.afn", hc, {1.5, 1.3, 1.4, 1.1, 1.2}, Slope)
                           Fit("3 point")
                           Near(1.5, garrAreaFunction(3, 1), 0.001)
                           Near(1.4, garrAreaFunction(3, 2), 0.001)
                           ' The middle rows are centred means: (1.5 + 1.3 + 1.4)/3 = 1.4 and (1.3
                           ' + 1.4 + 1.1)/3 ≈ 1.2667.
                           Near(1.2667, garrAreaFunction(3, 3), 0.001)
                           Near(1.2, garrAreaFunction(3, 5), 0.001)
                           ' An exponential C0·C1^hc through points on one.
                           WriteAreaFile(Folder & "Tip.afn", hc, Array.ConvertAll(hc, Function(x) 1.6 * 0.5 ^ x), Slope)
                           Fit("Exponential")
                           ' The points follow 1.6 × 0.5^hc, so row 3 (hc 0.3) should read about
                           ' 1.299.
                           Near(1.6 * 0.5 ^ 0.3, garrAreaFunction(3, 3), 0.001)
                           ' A point at hc = 0 counts like any other.
                           WriteAreaFile(Folder & "Tip.afn", {0, 0.1, 0.2, 0.3}, Array.ConvertAll({0, 0.1, 0.2, 0.3}, Function(x) 1.6 * 0.5 ^ x), Slope)
                           Fit("Exponential")
                           ' With the extra row at hc = 0, hc 0.3 moves to row 4.
                           Near(1.6 * 0.5 ^ 0.3, garrAreaFunction(3, 4), 0.001)
                           ' A spline through the points fits without an error.
                           Messages.Clear()
                           ' An Ignore answer is queued in case a dialog appears, but the spline
                           ' fit must raise no message at all.
                           Answers.Enqueue("cmdIgnore")
                           Fit("Spline")
                           Assert.Empty(Messages)
                           ' Multilinear for a pyramid: C1·hc² + C2·hc + …, with the number of terms entered.
                           WriteAreaFile(Folder & "Tip.afn", hc, Array.ConvertAll(hc, Function(x) 0.8 * x * x + 1.2 * x), Slope)
                           ' "2" answers the prompt for the number of terms, so only C1·hc² +
                           ' C2·hc is fitted.
                           Inputs.Enqueue("2")
                           Fit("MultiLinear")
                           ' 0.8 × 0.09 + 1.2 × 0.3 = 0.432, exact on the data.
                           Near(0.8 * 0.09 + 1.2 * 0.3, garrAreaFunction(3, 3), 0.001)
                           ' Truncation: the depth offset from the line of dP/dh/E*/β on hc.
                           Fit("Truncation")
                           ' The truncation goes to header field 5, the field the truncation
                           ' correction reads.
                           Near(0.01, Val(ReadRecord(garrAreaFunction(0, 0), 5, ";")), 0.01)
                           ' A 7-point mean needs more than seven points.
                           Fit("7 point")
                           Assert.Contains("Not enough data points for " & vbCrLf & "7 point averaging.", Messages)
                           Assert.Contains("Error in fitting area function.", Log())
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    '==================== file maths ====================

    Private Shared Sub Maths(ByVal Frm As frmAnalysis, ByVal Choice As RadioButton)
        ' Every file-maths operation is run the same way: open the Other tab, check the option,
        ' click the maths button.
        Frm.cmdTabOther.PerformClick()
        Choice.Checked = True
        Frm.cmdMaths.PerformClick()
    End Sub

    <Fact>
    Public Sub AverageOfTwoFiles()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           WriteDataFile("T.001", Indentation(9, 70, 0.4))
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Maths(Frm, Frm.optAverage)
                           ' T.000 and T.001 exist, so the average is written as T.002, and its
                           ' header names itself there (field 2).
                           Dim A = ReadBack("T.000"), B = ReadBack("T.001"), Avg = ReadBack("T.002")
                           Assert.Equal(UBound(A, 2), UBound(Avg, 2))
                           Assert.Equal("Average", Field(Avg, 13))
                           Assert.Equal("T.002", Field(Avg, 2))
                           For r As Integer = 1 To UBound(A, 2)
                               Assert.Equal(A(0, r), Avg(0, r))
                               ' Each clean force and depth is the mean of the two files' values
                               ' in the same row. The phases are copied from the first file.
                               Near((CDbl(A(7, r)) + CDbl(B(7, r))) / 2, Avg(7, r), 0.0001)
                               Near((CDbl(A(8, r)) + CDbl(B(8, r))) / 2, Avg(8, r), 0.0001)
                           Next
                           ' An average file may not be averaged again.
                           Frm.lstFiles.Refresh()
                           Frm.cmdSelectAll.PerformClick()
                           Maths(Frm, Frm.optAverage)
                           Assert.Contains("Average file included in file selection.", Log())
                           Assert.False(File.Exists("T.003"))
                           ' With no file selected nothing is averaged and no file is written.
                           Frm.lstFiles.ClearSelected()
                           Maths(Frm, Frm.optAverage)
                           Assert.False(File.Exists("T.003"))
                           Assert.Contains("Error in calculating average file.", Log())
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConvertLoadDisplacementText()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' Loads rise to 9 and fall back to 0 over six rows after the header
                           ' line.
                           File.WriteAllLines("T.000", {"Load,Displacement", "0.1,0.01", "1,0.1", "4,0.2", "9,0.3", "4,0.25", "0,0.2"})
                           Dim Frm = OpenAnalysis()
                           Frm.lstFiles.SetSelected(0, True)
                           ' The converted file is written as the next number, T.001, with header
                           ' field 1 "TD".
                           Maths(Frm, Frm.optConvert)
                           Dim D = ReadBack("T.001")
                           Assert.Equal("TD", Field(D, 1))
                           Assert.Equal("P (mN)", D(7, 0))
                           Assert.Equal(6, UBound(D, 2))
                           ' The first row is IC, rising rows are Loading, the peak is Maximum and
                           ' the falling rows are Unloading.
                           Dim Phases = {"IC", "Loading", "Loading", "Maximum", "Unloading", "Unloading"}
                           Dim Loads = {0.1, 1, 4, 9, 4, 0}
                           Dim Depths = {0.01, 0.1, 0.2, 0.3, 0.25, 0.2}
                           For r As Integer = 1 To 6
                               Assert.Equal(Phases(r - 1), D(0, r))
                               Near(Loads(r - 1), D(7, r), 0.0001)
                               Near(Depths(r - 1), D(8, r), 0.0001)
                           Next
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' A prescan T.000 and scans T.001 on, all six records in the phase given, subtracted with
    ' every file selected.
    Private Shared Sub SubtractScans(ByVal Phase As String, ByVal Scans As Integer)
        ' Profile depths are 0.01·i and scan depths 0.2 + 0.03·i, so a subtraction leaves 0.2 +
        ' 0.02·i.
        Dim Profile As New List(Of Object()), Scan As New List(Of Object())
        For i As Integer = 1 To 6
            Profile.Add(Row("Loading", i, 1, 0.01 * i))
            Scan.Add(Row(Phase, i, 5, 0.2 + 0.03 * i))
        Next
        WriteDataFile("T.000", Profile)
        garrReadData = ReadBack("T.000")
        ' Header field 13 of T.000 is set to "Prescan", which marks it as the baseline.
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "Prescan", 13, ";")
        SaveArray2ToFile(garrReadData, "T.000", False)
        For f As Integer = 1 To Scans
            WriteDataFile("T.00" & f, Scan)
        Next
        Dim Frm = OpenAnalysis()
        Frm.cmdSelectAll.PerformClick()
        ' The profile is not added back, so the result is the plain difference.
        Frm.chkAddProfile.Checked = False
        Maths(Frm, Frm.optSubtract)
    End Sub

    ' The prescan is the baseline: subtracted from the other files, and itself kept.
    <Fact>
    Public Sub PrescanIsSubtractedFromTheOtherFilesOnly()
        ' The prescan is subtracted from the other files and is itself left unchanged.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' Seven scans: their header records, unlike the prescan's, are no mismatch.
                           SubtractScans("Loading", 7)
                           Assert.Contains("7 files analysed.", Messages)
                           Dim P = ReadBack("T.000"), D = ReadBack("T.007")
                           For r As Integer = 1 To 6
                               ' The prescan keeps its own depths.
                               Near(0.01 * r, P(8, r), 0.0001)
                               Near(0.2 + 0.02 * r, D(8, r), 0.0001)
                           Next
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' Scans whose loading sequence differs from the prescan's: one warning, none changed, False.
    <Fact>
    Public Sub SubtractStopsAtAnIncompatibleLoadingSequence()
        ' When the scans' phases differ from the prescan's, subtraction stops with a single
        ' warning and leaves every scan unchanged.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           SubtractScans("Unloading", 2)
                           Assert.Equal(1, Messages.FindAll(Function(m) m.StartsWith("Files are not the same format.")).Count)
                           Assert.Contains("Error in subtracting files.", Log())
                           For f As Integer = 1 To 2
                               ' Row 1 still has its written depth 0.2 + 0.03 = 0.23, so T.001 and
                               ' T.002 were left as they were.
                               Near(0.23, ReadBack("T.00" & f)(8, 1), 0.0001)
                           Next
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub SmoothCorrectedAndScriptFiles()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           WriteDataFile("T.001", Indentation(9, 70, 0.4))
                           Dim Frm = OpenAnalysis()
                           ' Smooth merges the selected files, sorted by depth, with a 3-point mean.
                           Frm.cmdSelectAll.PerformClick()
                           Maths(Frm, Frm.optSmooth)
                           Dim S = ReadBack("T.002")
                           Assert.Equal("Smooth", Field(S, 13))
                           ' The two 21-row files merge into 42 rows.
                           Assert.Equal(42, UBound(S, 2))
                           For r As Integer = 2 To 41
                               Assert.True(CDbl(S(3, r)) >= CDbl(S(3, r - 1)))
                               ' Each inner row's clean depth is the mean of the raw depths of the
                               ' row and its two neighbours, after sorting by depth.
                               Near((CDbl(S(3, r - 1)) + CDbl(S(3, r)) + CDbl(S(3, r + 1))) / 3, S(8, r), 0.0001)
                           Next
                           ' The corrected file scales depths to the corrected maximum depth.
                           Frm.lstFiles.ClearSelected()
                           Frm.lstFiles.SetSelected(0, True)
                           Frm.cmdTabAnalysis.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           ' The smooth file took T.002, so the corrected file is T.003.
                           Maths(Frm, Frm.optCreateCorrected)
                           Dim A = ReadBack("T.000"), C = ReadBack("T.003")
                           Dim m As Integer = FindMax(A)
                           Assert.Equal("Create corrected", Field(C, 13))
                           Near(A(26, m), C(8, m), 0.0001)
                           ' Every other row is scaled by the same factor. For row 5 that is A(8,
                           ' 5) × A(26, m)/A(8, m).
                           Near(CDbl(A(8, 5)) * CDbl(A(26, m)) / CDbl(A(8, m)), C(8, 5), 0.0001)
                           ' A script from the data: phase, time, load/Pmax, depth.
                           Frm.lstFiles.SetSelected(0, True)
                           Maths(Frm, Frm.optCreateScript)
                           Assert.Contains("About to create script file: T.000.scp", Messages)
                           Dim Script = File.ReadAllLines("T.000.scp")
                           ' The first line gives the maximum load with three decimals, then the
                           ' column names.
                           Assert.Equal(Format(CDbl(A(2, m)), "0.000") & "mN max load,Time,Load,Displacement", Script(0))
                           ' Twenty-one lines with the Maximum at index 10 and nine Loading lines
                           ' before it, so the IC row is not written to the script.
                           Assert.Equal(21, Script.Length)
                           ' At the Maximum the time is 10 and the load divided by Pmax is 1.
                           Assert.StartsWith("Maximum,10,1,", Script(10))
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' With only one data file in the folder the corrected file is made from it.
    <Fact>
    Public Sub CorrectedFileFromTheOnlyDataFile()
        ' A corrected file is made when only one data file exists, and a depth held in column 26
        ' of any row replaces that row's depth.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Maths(Frm, Frm.optCreateCorrected)
                           Assert.DoesNotContain("No files selected.", Messages)
                           Dim A = ReadBack("T.000"), C = ReadBack("T.001")
                           Dim m As Integer = FindMax(A)
                           Near(A(26, m), C(8, m), 0.0001)
                           ' A depth held in column 26 of any row replaces that row's depth.
                           A(26, 5) = CSng(0.123)
                           SaveArray2ToFile(A, "T.000", False)
                           Frm.lstFiles.ClearSelected()
                           Frm.lstFiles.SetSelected(0, True)
                           Maths(Frm, Frm.optCreateCorrected)
                           ' T.001 exists from the first run, so the second corrected file is
                           ' T.002.
                           Near(0.123, ReadBack("T.002")(8, 5), 0.0001)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub TipRadiusRecalculatedFromTheAreaFunction()
        Behind.Run(Sub()
                       Try
                           Dim Folder = NewTest()
                           ' A cone rounded at the tip: A/Ai = ((hc + 0.01)/hc)², and 1 deep down.
                           Dim hc() As Double = {0.1, 0.2, 0.4, 2.0}
                           ' For each row, hc·(√ratio − 1) gives 0.01, 0.01, 0.01 and 0 (1.005² is
                           ' taken as 1).
                           Dim Ratio() As Double = {1.21, 1.05 ^ 2, 1.025 ^ 2, 1}
                           WriteAreaFile(Folder & "Tip.afn", hc, Ratio)
                           Dim Frm = OpenAnalysis()
                           Files.Enqueue(Folder & "Tip.afn")
                           Frm.cmdBrowseAreaFunctionFile.PerformClick()
                           Maths(Frm, Frm.optReCalcTipRadius)
                           Dim Psi As Double = EquivalentConeAngle(Test.IndenterAngle, "Berkovich") * Math.PI / 180
                           Dim A(5, 0) As Object
                           ReadArray2FromFile(A, Folder & "Tip.afn", False)
                           ' The mean of those four, 0.03/4 = 0.0075, times the cone factor (1/(1
                           ' − sin ψ) − 1) is the expected radius.
                           Near(0.03 / 4 * (1 / (1 - Math.Sin(Psi)) - 1), Val(ReadRecord(A(0, 0), 4, ";")), 0.002)
                           Assert.Contains("Calculated tip radius:", Log())
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    '==================== reports and plots ====================

    <Fact>
    Public Sub ReportsIntoTheTmpFile()
        ' Writes each report type to T.tmp and checks values and lines in it.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' The clock ran 5 s before the first row (as with pre-contact data).
                           Dim Rows = Indentation(9, 70, 0.5)
                           For Each R In Rows
                               ' Adding 5 s to every row makes reports depend on spans within
                               ' phases, not on absolute times.
                               R(1) = CSng(R(1) + 5)
                           Next
                           WriteDataFile("T.000", Rows)
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Frm.txtFileComment.Text = "Silica"
                           Frm.cmdSetComment.PerformClick()
                           Frm.cmdTabResults.PerformClick()
                           ' With the printer box off, reports go to the file.
                           Frm.chkPrinter.Checked = False
                           ' Each report choice is checked, printed, and T.tmp read back whole.
                           Dim Report = Function(Choice As RadioButton) As String
                                            Choice.Checked = True
                                            Frm.cmdPrintResults.PerformClick()
                                            Return File.ReadAllText("T.tmp")
                                        End Function
                           Dim Text = Report(Frm.optDetailed)
                           Near(9, ValueAfter(Text, "Hardness (H)          : "), 0.003)
                           Near(70, ValueAfter(Text, "Modulus  (E*)         : "), 0.003)
                           Assert.Contains("Unloading curve regression: Poly2/30%", Text)
                           Text = Report(Frm.optSummary)
                           Assert.Contains("T.000" & vbTab & "Silica", Text)
                           Near(9, ValueAfter(Text, "Hardness (H)         : "), 0.003)
                           Near(SpecimenFor(70), ValueAfter(Text, "Elastic modulus (E)  : "), 0.003)
                           Text = Report(Frm.optLineSummary)
                           Assert.Contains("T.000,0,0,", Text)
                           ' With unload on increments each of the nine Loading rows and the Maximum get a line.
                           Test.AcquisitionUnloadOnIncrements = True
                           Text = Report(Frm.optLineSummary)
                           Test.AcquisitionUnloadOnIncrements = False
                           ' With unload on increments, nine Loading rows plus the Maximum give
                           ' ten lines starting "T.000,".
                           Assert.Equal(10, System.Text.RegularExpressions.Regex.Matches(Text, "(?m)^T\.000,").Count)
                           Text = Report(Frm.optISO14577)
                           Assert.Contains("Indentation Test According to ISO 14577", Text)
                           Assert.Contains("Fitting method             : " & vbTab & "Poly2/30%", Text)
                           ' The value after " = " on the E IT line is expected to be 1000 times
                           ' the specimen modulus.
                           Near(1000 * SpecimenFor(70), ValueAfter(Text.Substring(Text.IndexOf("E IT (")), " = "), 0.003)
                           ' Force/loading time/hold/unloading time: the ten unloading rows span 10 s.
                           Assert.Matches("H IT \(\w+\) [\d.]+/[\d.]+/[\d.]+/10\.00 = ", Text)
                           Text = Report(Frm.optCommentSummary)
                           Assert.Contains("T.000" & vbTab & "Silica", Text)
                           Text = Report(Frm.optOPfC)
                           ' The OPfC report counts all 21 rows of the file.
                           Assert.Contains("point_count=21", Text)
                           Near(9, ValueAfter(Text, "hardness_value="), 0.003)
                           Assert.Contains("Report saved as file: T.tmp", Messages)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub PresetPlotsAndTheDataWindow()
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' Plot 0 as the program starts it, not yet shown when the analysis runs.
                           Plot0.Dispose() : Plot0 = New frmPlot : Plot0.PlotSettingsDefault()
                           ' Pre-contact and scratch tests get their own preset buttons.
                           Test.AcquisitionPreContact = True
                           ' Pre-contact and scratch are switched on so the approach, pull-off and
                           ' lateral buttons are available.
                           Test.ScratchEnable = True
                           WriteDataFile("T.000", Indentation(9, 70, 0.5))
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmbhpRegression.Text = "Poly2"
                           Frm.cmdAnalysis.PerformClick()
                           Frm.cmdTabResults.PerformClick()
                           Frm.cmdPvsh.PerformClick()
                           Assert.True(Plot0.Visible)
                           Assert.Equal("ht (um)", Plot0.XAxis)
                           Assert.Equal("P (mN)", Plot0.YAxis)
                           ' All 21 rows reach the plot data array.
                           Assert.Equal(21, UBound(Plot0.PlotDataArray, 2))
                           ' The points reach the screen: the file's black points on the plot.
                           For i = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(20) : Next
                           Dim R = Plot0.picPlot.RectangleToScreen(Plot0.picPlot.ClientRectangle)
                           Dim Shot As New Bitmap(R.Width, R.Height)
                           Graphics.FromImage(Shot).CopyFromScreen(R.Location, Point.Empty, R.Size)
                           ' More than 50 pure black pixels in the plot area means the points were
                           ' drawn on screen, not only stored. The plot must be visible and not
                           ' covered.
                           Assert.True(Enumerable.Range(0, R.Width * R.Height).Count(Function(n) Shot.GetPixel(n Mod R.Width, n \ R.Width).ToArgb() = Color.Black.ToArgb()) > 50)
                           Frm.cmdHvsh.PerformClick()
                           Assert.Equal("H (GPa)", Plot0.YAxis)
                           Frm.cmdEvsh.PerformClick()
                           Assert.Equal("E (GPa)", Plot0.YAxis)
                           Frm.cmdUnloadHold.PerformClick()
                           Assert.Equal("t (sec)", Plot0.XAxis)
                           Assert.Equal("Unload Hold", Plot0.Mask)
                           Frm.cmdCreep.PerformClick()
                           Assert.Equal("Max Hold", Plot0.Mask)
                           Frm.cmdApproach.PerformClick()
                           Assert.Equal("Approach", Plot0.Mask)
                           Frm.cmdPullOff.PerformClick()
                           Assert.Equal("Pull-off", Plot0.Mask)
                           Frm.cmdLfvsl.PerformClick()
                           Assert.Equal("Lateral Distance (um)", Plot0.XAxis)
                           Assert.Equal("Lateral Force (mN)", Plot0.YAxis)
                           ' The data window shows the results of the chosen file.
                           Frm.cmdData.PerformClick()
                           Dim Data = Global.IBIS2.My.MyProject.Forms.frmData
                           Assert.True(Data.Visible)
                           Near(9, ValueAfter(Data.txtData.Text, " H      : "), 0.003)
                           ' A second click of the data button hides the data window, and the plot
                           ' button likewise hides Plot 0.
                           Frm.cmdData.PerformClick()
                           Assert.False(Data.Visible)
                           Frm.cmdPlot.PerformClick()
                           Assert.False(Plot0.Visible)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' The data window's summary of several files: a file whose value is not a number is left out
    ' of the average.
    <Fact>
    Public Sub DataWindowSummaryAveragesTheNumericValuesOnly()
        ' The data window's average of H over three files uses only the numeric values.
        Behind.Run(Sub()
                       Try
                           NewTest()
                           ' The Maximum rows get H values of 2, 4 and a blank.
                           Dim H() As String = {"2", "4", " "}
                           For f As Integer = 0 To 2
                               Dim Rows = Indentation(9, 70, 0.5)
                               Rows(10)(14) = H(f)
                               WriteDataFile("T.00" & f, Rows)
                           Next
                           Dim Frm = OpenAnalysis()
                           Frm.cmdSelectAll.PerformClick()
                           Frm.cmdTabResults.PerformClick()
                           Frm.cmdData.PerformClick()
                           Frm.cmdHvsh.PerformClick()
                           ' The average is (2 + 4)/2 = 3. Counting the blank as a third value
                           ' would give 2.
                           Near(3, ValueAfter(Global.IBIS2.My.MyProject.Forms.frmData.txtData.Text, "Average Y: "), 0.001)
                       Finally
                           CloseForms()
                       End Try
                   End Sub)
    End Sub

    ' The curve fit y = C0 x + C1 x^0.5 with C1 held by a negative Position fits C0 alone.
    <Fact>
    Public Sub CurveFitKeepsACoefficientHeldByANegativePosition()
        ' NonLinearRegression is called on data built from known coefficients, with the second
        ' coefficient held fixed.
        Behind.Run(Sub()
                       Dim Data(2, 5) As Object
                       For n As Integer = 1 To 5
                           ' Column 0 holds x = 1 to 5 and column 1 holds y = 2x + 3√x. Row 0 is
                           ' left empty as a header row.
                           Data(0, n) = CSng(n) : Data(1, n) = CSng(2 * n + 3 * Math.Sqrt(n))
                       Next
                       Dim C() As Single = {1, 3}
                       ' C starts at {1, 3}. The position array {0, −1} marks C1 as held, so only
                       ' C0 is fitted from 1.
                       Assert.True(NonLinearRegression(Data, 3, C, {1, 1}, {0, -1}, {1, 1}, 0.001, 10, 0, "None", True))
                       Near(2, C(0), 0.001)
                       ' Exact equality is asserted because a held coefficient must come back as
                       ' exactly 3.
                       Assert.Equal(3, C(1))
                   End Sub)
    End Sub
End Class
