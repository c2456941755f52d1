Imports System.Linq

''' <summary>The plot window (frmPlot) and the data window (frmData).</summary>
Public Class PlotTests
    Inherits MainMenuArea

    ''' <summary>
    ''' Opens plot 0 with five points as the program's windows do: show it, prepare the data, show
    ''' the data autoscaled.
    ''' </summary>
    Private Shared Function ShowPlot() As frmPlot
        ' Indexed as (field, row): row 0 is the header, with the data file record and the two
        ' column names; rows 1 to 5 each hold a label and one point's X and Y.
        Dim Data(2, 5) As Object
        Data(0, 0) = "TD;Run.000" : Data(1, 0) = "Depth" : Data(2, 0) = "Force"
        ' Five (X, Y) pairs: X runs 1 to 5 and Y 10 to 40, the extremes the autoscale checks below
        ' compare against.
        Dim Points(,) As Single = {{1, 10}, {2, 20}, {3, 15}, {4, 40}, {5, 30}}
        For Row As Integer = 1 To 5
            Data(0, Row) = "A"
            Data(1, Row) = Points(Row - 1, 0)
            Data(2, Row) = Points(Row - 1, 1)
        Next
        ' The data file the points were read from.
        State.TestDataFile = "Run.000"
        Plot0.Visible = True
        ' The X and Y names given here match the header row, and they come back in the caption and
        ' in the export's header line.
        PreparePlotData(0, Data, "Depth", "Force", True, "All")
        ShowPlotData(0, True, True, True, True)
        Return Plot0
    End Function

    ''' <summary>
    ''' The order is X min, X max, Y min, Y max; the tests index the result by that order and also
    ''' compare whole arrays with it.
    ''' </summary>
    Private Shared Function Limits(ByVal Plot As frmPlot) As Single()
        Return {Plot.XAxisMin, Plot.XAxisMax, Plot.YAxisMin, Plot.YAxisMax}
    End Function

    ''' <summary>
    ''' The box runs from the first point to the second, in picture box pixels, and the same button
    ''' is held throughout. In the tests below a left drag zooms in and a right drag zooms out.
    ''' </summary>
    Private Shared Sub Drag(ByVal Plot As frmPlot, ByVal Button As MouseButtons, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        Mouse(Plot.picPlot, "MouseDown", Button, X1, Y1)
        Mouse(Plot.picPlot, "MouseMove", Button, X2, Y2)
        Mouse(Plot.picPlot, "MouseUp", Button, X2, Y2)
    End Sub

    <Fact>
    Public Sub PlotZoomsScalesTakesOptionsPrintsAndExports()
        Job(Sub()
                Dim Plot = ShowPlot()
                ' The caption numbers plot 0 as Plot 1 and ends with the data file's number, 000.
                Assert.Equal("Plot 1: Force vs Depth 000", Plot.lblCaption.Text)
                Dim Auto() As Single = Limits(Plot)
                ' Only containment of every point is asserted, not exact limits, so any margin the
                ' autoscale adds still passes.
                Assert.True(Auto(0) <= 1 And Auto(1) >= 5 And Auto(2) <= 10 And Auto(3) >= 40)

                ' The box from (150, 100) to (300, 250) lies inside the plot, so both ranges must
                ' shrink strictly inside the autoscaled ones.
                Drag(Plot, MouseButtons.Left, 150, 100, 300, 250)
                Dim Zoomed() As Single = Limits(Plot)
                Assert.True(Auto(0) < Zoomed(0) And Zoomed(0) < Zoomed(1) And Zoomed(1) < Auto(1))
                Assert.True(Auto(2) < Zoomed(2) And Zoomed(2) < Zoomed(3) And Zoomed(3) < Auto(3))
                ' The text box shows the new X minimum, compared to 2 decimal places.
                Assert.Equal(Zoomed(0), Val(Plot.txtXAxisMin.Text), 2)
                ' A right drag on the same box zooms out.
                Drag(Plot, MouseButtons.Right, 150, 100, 300, 250)
                Dim Out() As Single = Limits(Plot)
                ' Zooming out must widen each of the four limits beyond the zoomed one.
                Assert.True(Out(0) < Zoomed(0) And Out(1) > Zoomed(1) And Out(2) < Zoomed(2) And Out(3) > Zoomed(3))
                ' Zooming out on the same box puts the zoomed view back into that box.
                For i As Integer = 0 To 3
                    ' Compared to 2 places, because mapping to the box and back again is not exact
                    ' in Single.
                    Assert.Equal(Auto(i), Out(i), 2)
                Next

                ' Reset must restore the autoscaled limits exactly, since the whole array is
                ' compared.
                Click(Plot.cmdResetScale)
                Assert.Equal(Auto, Limits(Plot))
                ' Scrolling shifts the view by a tenth of the range.
                Click(Plot.cmdScrollLeft)
                ' For example, autoscaled X limits of 0 to 6 would give an X minimum of 0.6 after
                ' one scroll left.
                Assert.Equal(Auto(0) + (Auto(1) - Auto(0)) / 10, Plot.XAxisMin, 3)
                Click(Plot.cmdScrollUp)
                ' For example, Y limits of 0 to 50 would give a Y maximum of 45 after one scroll
                ' up.
                Assert.Equal(Auto(3) - (Auto(3) - Auto(2)) / 10, Plot.YAxisMax, 3)
                ' The typed limits take effect only through the Rescale button.
                Plot.txtXAxisMin.Text = "2"
                Plot.txtXAxisMax.Text = "4"
                Plot.txtYAxisMin.Text = "0"
                Plot.txtYAxisMax.Text = "50"
                Plot.cmdRescale.PerformClick()
                ' Exact equality holds because 2, 4, 0 and 50 are exact in Single.
                Assert.Equal({2.0F, 4.0F, 0.0F, 50.0F}, Limits(Plot))

                ' Each click flips XGridlines, so two clicks leave it as it was.
                Click(Plot.chkXGridlines)
                Assert.False(Plot.XGridlines)
                Click(Plot.chkXGridlines)
                Assert.True(Plot.XGridlines)
                Plot.txtNumYGrid.Text = "10"
                ' NumYGrid follows the text box as soon as it changes, with no button pressed.
                Assert.Equal(10.0F, Plot.NumYGrid)
                ' The plot windows last the whole session: start from the options they open with.
                Plot.chkPoints.Checked = True
                Plot.chkLines.Checked = False
                Plot.chkLegend.Checked = False
                ' Each click flips a box set just above: lines go from off to on and the legend
                ' from off to on, while points stay on. That gives the 1;1;0;1 checked below, with
                ' the marker at 0.
                Click(Plot.chkLines)
                Mouse(Plot.chkLines, "MouseUp", MouseButtons.Left)
                Click(Plot.chkLegend)
                Mouse(Plot.chkLegend, "MouseUp", MouseButtons.Left)
                ' Serialised with the series: lines;points;marker;legend.
                Assert.EndsWith(";1;1;0;1", CStr(Plot.PlotDataArray(2, 0, 0)))

                Plot.cmdPrint.PerformClick()
                ' The print must produce exactly one page.
                Assert.Equal(1, Printer.Pages.Count)

                ' The folder is joined to file names with no separator, so its path must end with
                ' one.
                Dim Folder As String = NewFolder()
                ' The queued name becomes the export's file; a .txt name gives comma-separated
                ' rows, one per point, tagged with the data file's name.
                Files.Enqueue(Folder & "Plot.txt")
                Plot.cmdExport.PerformClick()
                Assert.Equal({"File,Depth,Force", "Run.000,1,10", "Run.000,2,20", "Run.000,3,15", "Run.000,4,40", "Run.000,5,30"}, File.ReadAllLines(Folder & "Plot.txt"))
                ' A .grf export writes the graph file and also a Plot.csv beside it, with the same
                ' lines as the .txt export.
                Files.Enqueue(Folder & "Plot.grf")
                Plot.cmdExport.PerformClick()
                Assert.Equal(File.ReadAllLines(Folder & "Plot.txt"), File.ReadAllLines(Folder & "Plot.csv"))
                Dim Graph() As String = File.ReadAllLines(Folder & "Plot.grf")
                ' The graph file has one tab-separated Point line for each of the five data
                ' points.
                Assert.Equal(5, Graph.Count(Function(Line) Line.StartsWith("Point" & vbTab)))
                Assert.Contains("EditAxis" & vbTab & "G1:X Axis 1" & vbTab & vbTab & vbTab & "Depth", Graph)
                ' Both saves are reported, in order, and nothing else is shown.
                Assert.Equal({Folder & "Plot.txt saved.", Folder & "Plot.grf saved."}, Messages)

                Click(Plot.imgClose)
                Assert.False(Plot.Visible)
                ' Closing stores the window's position as "Left:Top" in Setup.WindowPlot.
                Assert.Equal(Plot.Left & ":" & Plot.Top, Setup.WindowPlot)
            End Sub)
    End Sub

    ''' <summary>The same box dragged either way round zooms to the same limits.</summary>
    <Fact>
    Public Sub ZoomLimitsDoNotDependOnTheDragDirection()
        Job(Sub()
                Dim Plot = ShowPlot()
                Drag(Plot, MouseButtons.Left, 150, 100, 300, 250)
                Dim Forward() As Single = Limits(Plot)
                Click(Plot.cmdResetScale)
                ' The same box dragged from bottom right to top left must give exactly the same
                ' limits, so the corners are put in order before they become limits.
                Drag(Plot, MouseButtons.Left, 300, 250, 150, 100)
                Assert.Equal(Forward, Limits(Plot))
                Click(Plot.cmdResetScale)
                ' Opposite corners, top right to bottom left, must also give the same limits.
                Drag(Plot, MouseButtons.Left, 300, 100, 150, 250)
                Assert.Equal(Forward, Limits(Plot))
                ' A drag without width or height changes nothing.
                Click(Plot.cmdResetScale)
                Dim Auto() As Single = Limits(Plot)
                ' Zero width with 150 pixels of height: both ranges must stay as they were.
                Drag(Plot, MouseButtons.Left, 150, 100, 150, 250)
                Assert.Equal(Auto, Limits(Plot))
                ' Limits typed the wrong way round are put in order.
                Plot.txtXAxisMin.Text = "4"
                Plot.txtXAxisMax.Text = "2"
                Plot.txtYAxisMin.Text = "50"
                Plot.txtYAxisMax.Text = "0"
                Plot.cmdRescale.PerformClick()
                Assert.Equal({2.0F, 4.0F, 0.0F, 50.0F}, Limits(Plot))
                ' Hidden at the end, because the plot window outlives the test.
                Plot.Visible = False
            End Sub)
    End Sub

    <Fact>
    Public Sub DataWindowClearsPrintsAndHides()
        Job(Sub()
                Dim Data = Global.IBIS2.My.MyProject.Forms.frmData
                Data.lblCaption.Text = FormatCaption("Data: ", State.TestParameterFile, 25)
                Data.Visible = True
                Data.txtData.Text = "Indent 1, 12.5 mN" & vbCrLf & "Indent 2, 13.0 mN"
                ' Set to 2 so the check after Clear shows that Clear resets it to 0.
                State.TestIndentationNumber = 2

                Data.cmdPrint.PerformClick()
                Assert.Equal(1, Printer.Pages.Count)
                ' Printing also writes Default.tmp in the program folder: the caption first, then
                ' each text line.
                Assert.Equal({Data.lblCaption.Text, "Indent 1, 12.5 mN", "Indent 2, 13.0 mN"}, File.ReadAllLines(AppFolder & "Default.tmp"))

                Data.cmdClear.PerformClick()
                Assert.Equal("", Data.txtData.Text)
                Assert.Equal(0, State.TestIndentationNumber)
                ' With nothing to print nothing is printed.
                Printer.Pages.Clear()
                ' The pages were cleared by hand first, so an empty list here means no print job
                ' ran at all.
                Data.cmdPrint.PerformClick()
                Assert.Empty(Printer.Pages)

                ' A known position, so the stored "40:30" can be checked after closing.
                Data.Left = 40
                Data.Top = 30
                Click(Data.imgClose)
                Assert.False(Data.Visible)
                Assert.Equal("40:30", Setup.WindowData)
            End Sub)
    End Sub

End Class
