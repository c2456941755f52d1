' Draws one or more data series in a picture box and lets the user zoom, scroll, rescale, toggle
' display options, print and export them. The series live in PlotDataArray. Plot_Print walks that
' array and maps each data value to pixels with ConvertToPixel, using the axis minimums, the
' XOrigin/YOrigin margins and the ScaleFactorX/Y pixels-per-unit. It then draws through
' Print_Point, Print_Line and Print_Text. AutoScalePlot and ReScalePrintWindow must run before
' drawing so that the axis range and the scale factors agree; Plot_Print calls them when asked, or
' when a factor is still zero. IsInitializing stops change handlers and Paint from redrawing while
' code fills controls or prints, and printing reuses Plot_Print on the page's Graphics.
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Public Class frmPlot

    ''' <summary>
    ''' True while code fills controls, builds the form or prints a page; while it is set, the
    ''' change handlers and Paint skip redrawing.
    ''' </summary>
    Public IsInitializing As Boolean
    ''' <summary>
    ''' Shown in the caption, used to offset the window position by (PlotID + 1) * 50 pixels, and
    ''' passed to PreparePlotData when printing per file.
    ''' </summary>
    Public PlotID As Integer
    Public PlotType As String
    Public IsActive As Boolean
    ''' <summary>
    ''' Graphics created once from picPlot in Load; every on-screen draw goes through it.
    ''' ReScalePrintWindow takes its VisibleClipBounds as the plot size even when printing.
    ''' </summary>
    Public ScreenSurface As Drawing.Graphics

    ''' <summary>
    ''' Index 0 holds labels, 1 holds X values and 2 holds Y values; the second index is the row,
    ''' with row 0 as a semicolon-separated header and rows 1 and up as data; the third index is the
    ''' series. (0,0,s) carries a type code in field 1 and a name in field 2, and (2,0,s) carries
    ''' the display flags written by Plot_Options.
    ''' </summary>
    Public PlotDataArray(,,) As Object
    Public Title As String
    ''' <summary>
    ''' Passed with XAxis and YAxis to PreparePlotData when each file is printed on its own page.
    ''' </summary>
    Public Mask As String

    Public PlotAutoScale As Boolean
    Public Lines As Boolean
    Public LineWidth As Short
    Public LineStyle As Single
    Public LineColor As Single
    Public Points As Boolean
    Public PointColor As Single
    Public PointImage As Drawing.Image
    Public PointSize As Short
    ''' <summary>
    ''' Print_Point draws a filled circle for "Circle" and PointImage for "Image"; any other value
    ''' draws no marker.
    ''' </summary>
    Public DataPoint As String
    Public XAxis, YAxis As String
    ''' <summary>
    ''' The visible data window; points outside it are skipped, and titles and gridlines are placed
    ''' relative to it.
    ''' </summary>
    Public XAxisMin, XAxisMax, YAxisMin, YAxisMax As Single
    Public XAxisTitle, YAxisTitle As String
    ''' <summary>
    ''' Pixel corners of the rubber-band rectangle in picPlot, set by mouse down, move and up.
    ''' </summary>
    Public ZoomX1, ZoomY1, ZoomX2, ZoomY2 As Single

    ''' <summary>
    ''' Number of grid intervals; the gridline step is the axis range divided by this, and zero or
    ''' less turns the gridlines off.
    ''' </summary>
    Public NumXGrid As Single
    Public NumYGrid As Single
    Public XGridlines, YGridlines As Boolean
    Public ShowAxesLines, ShowAxesCaptions, ShowAxesTitles As Boolean
    ''' <summary>
    ''' Pixel margins; ReScalePrintWindow leaves 1.5 times these out of the drawable width and
    ''' height.
    ''' </summary>
    Public XOrigin, YOrigin As Single
    Public Marker, Legend As Boolean

    ''' <summary>
    ''' Pixels per data unit, recomputed by ReScalePrintWindow; zero forces a rescale on the next
    ''' Plot_Print.
    ''' </summary>
    Public ScaleFactorX, ScaleFactorY As Single
    Public WindowRepaint As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        ' Keeps designer-set control values from firing redraw handlers before any data exists.
        IsInitializing = True
        InitializeComponent()
        IsInitializing = False
    End Sub

    Private Sub frmPlot_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim z, fi As Single

        ' Drawing done through a Graphics made with CreateGraphics is not kept by the control,
        ' which is why the Paint handler redraws.
        ScreenSurface = picPlot.CreateGraphics
        ' One series with only its header row; UBound of dimension 2 is 0, so Plot_Print exits
        ' until real data is loaded.
        ReDim PlotDataArray(2, 0 To 0, 0 To 0)
        InitialiseFormContents()

        State.Msg_ResultsMessage = ""

        ' Setup.WindowPlot holds "left:top" saved on close, and each plot is shifted 50 pixels
        ' further by ID so several windows cascade; saved "100:200" with PlotID 0 gives 150, 250.
        z = Val(ReadRecord(Setup.WindowPlot, 1, ":")) + (PlotID + 1) * 50
        fi = Val(ReadRecord(Setup.WindowPlot, 2, ":")) + (PlotID + 1) * 50

        ' And binds tighter than Or, so the first clause means both values are zero; that case and
        ' any position off the primary screen fall back to centring the form.
        If (z = 0) And (fi = 0) Or (z < -Me.Width) Or (z > Screen.PrimaryScreen.Bounds.Width) Or (fi > Screen.PrimaryScreen.Bounds.Height * 0.9) Or (fi < 0) Then
            Me.Left = Screen.PrimaryScreen.Bounds.Width - (Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2)
            Me.Top = Screen.PrimaryScreen.Bounds.Height - (Screen.PrimaryScreen.Bounds.Height / 2) - (Me.Height / 2)
        Else
            Me.Left = CInt(z)
            Me.Top = CInt(fi)
        End If
    End Sub

    ''' <summary>
    ''' Copies the fields into the controls with IsInitializing set. txtNumXGrid_TextChanged still
    ''' reads its text back into NumXGrid before its check, so a grid count of 4.6 is shown as "5"
    ''' and NumXGrid becomes 5.
    ''' </summary>
    Public Function InitialiseFormContents() As Boolean
        IsInitializing = True

        chkXGridlines.Checked = XGridlines
        chkYGridlines.Checked = YGridlines
        txtNumXGrid.Text = VB6.Format(NumXGrid, "#0")
        txtNumYGrid.Text = VB6.Format(NumYGrid, "#0")

        ' The check boxes start in fixed states whatever Lines, Points, Legend and Marker hold;
        ' Plot_Options later copies the boxes back into those fields.
        chkPoints.Checked = True
        chkLines.Checked = False
        chkLegend.Checked = False
        chkMarker.Checked = False

        txtXAxisMin.Text = VB6.Format(XAxisMin, "###0.0##")
        txtXAxisMax.Text = VB6.Format(XAxisMax, "###0.0##")
        txtYAxisMin.Text = VB6.Format(YAxisMin, "###0.0##")
        txtYAxisMax.Text = VB6.Format(YAxisMax, "###0.0##")

        lblCaption.Text = "Plot: " & CStr(PlotID)

        lblCursor.Visible = False

        IsInitializing = False
    End Function

    ''' <summary>
    ''' Puts the display fields back to their starting values; the zero axis ranges make
    ''' ReScalePrintWindow take its equal-range branch until AutoScalePlot or the user sets a range.
    ''' </summary>
    Public Function PlotSettingsDefault() As Boolean
        LineWidth = 1
        PointSize = 4

        XAxisMin = 0
        XAxisMax = 0
        YAxisMin = 0
        YAxisMax = 0
        XAxisTitle = ""
        YAxisTitle = ""
        XAxis = ""
        YAxis = ""
        DataPoint = "Circle"
        PointImage = Nothing

        LineColor = 1
        PointColor = 1
        LineStyle = 0

        ' Default 80-pixel margins leave room for axis captions and titles left of and below the
        ' plot.
        XOrigin = 80
        YOrigin = 80

        Lines = False
        Points = True

        XGridlines = True
        YGridlines = True
        NumXGrid = 5
        NumYGrid = 5

        Marker = False
        Legend = False

        Title = ""
        PlotType = ""

        ShowAxesCaptions = True
        ShowAxesLines = True
        ShowAxesTitles = True
    End Function

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        ' The page handler is attached only for this print and detached afterwards, so repeated
        ' clicks never leave more than one handler on the shared PrintDocument.
        frmMainMenu.DlgPrintDialog.Document = frmMainMenu.PrintDocument1
        frmMainMenu.PrintDocument1.OriginAtMargins = True
        If frmMainMenu.DlgPrintDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' In split mode each selected file in frmAnalysis.lstFiles is printed on its own page,
            ' and State.NumberOfFile carries the position between PrintPage calls.
            If chkSplit.Checked = True Then
                AddHandler frmMainMenu.PrintDocument1.PrintPage, AddressOf Me.PrintMultiPageHandler
                ShowProgress(0, 0, frmAnalysis.lstFiles.Items.Count, 0, 0, "Printing...", "Printing...", "", False)
                ' These must be set before Print starts because the multi-page handler reads them
                ' on every page.
                State.NumberOfFilesInList = frmAnalysis.lstFiles.Items.Count
                State.NumberOfFile = 0
                frmMainMenu.PrintDocument1.Print()
                ' All-zero, empty arguments take the progress display down again after printing.
                ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
                RemoveHandler frmMainMenu.PrintDocument1.PrintPage, AddressOf Me.PrintMultiPageHandler

            Else
                AddHandler frmMainMenu.PrintDocument1.PrintPage, AddressOf Me.PrintSinglePageHandler
                frmMainMenu.PrintDocument1.Print()
                RemoveHandler frmMainMenu.PrintDocument1.PrintPage, AddressOf Me.PrintSinglePageHandler
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs once per page. It scans from State.NumberOfFile to the next selected file, loads and
    ''' plots it, and leaves i on that file through Exit For. If no selected file remains, i ends
    ''' one past the last index, so the page stops the job. With five files and only 1 and 3
    ''' selected, the first page prints file 1 and sets the next start to 2, and the second page
    ''' prints file 3 and sets it to 4.
    ''' </summary>
    Private Sub PrintMultiPageHandler(ByVal sender As Object, ByVal gp As System.Drawing.Printing.PrintPageEventArgs)
        Dim nTopXMargin, nTopYMargin, nWidth, nHeight, i As Integer
        nTopXMargin = 0
        nTopYMargin = 0
        nWidth = gp.MarginBounds.Width - 100
        nHeight = gp.MarginBounds.Width - 100
        i = 0
        ' With OriginAtMargins set, (0,0) is the corner of the printer margin, and drawing is
        ' clipped to a rectangle that starts there.
        gp.Graphics.Clip = New Region(New Rectangle(nTopXMargin, nTopYMargin, nWidth, nHeight))

        If State.NumberOfFilesInList > 0 Then
            If State.NumberOfFile <= State.NumberOfFilesInList Then
                For i = CInt(State.NumberOfFile) To CInt(State.NumberOfFilesInList - 1)
                    If frmAnalysis.lstFiles.GetSelected(i) = True Then
                        ' Stops a Paint event from drawing on screen while the shared plot fields
                        ' hold this file's data.
                        Me.IsInitializing = True
                        State.TestDataFile = frmAnalysis.lstFiles.Items(i)
                        ShowProgress(0, i, State.NumberOfFilesInList, 0, 0, "Printing " & State.TestDataFile, "Printing...", "", False)
                        ReadTestDataFile(State.TestDataFile, True)
                        ' Rebuilds this plot's data from the file just read, using the plot's ID,
                        ' axis selections and mask.
                        PreparePlotData(Me.PlotID, garrReadData, Me.XAxis, Me.YAxis, True, Me.Mask)

                        ' Both axes are autoscaled so each file's page fits its own data; no clear
                        ' is needed on a fresh page.
                        Me.Plot_Print(True, True, True, False, gp.Graphics)
                        Me.IsInitializing = False
                        Exit For
                    End If
                    ' Reached only for files that are not selected, because a selected file leaves
                    ' the loop first.
                    If gblProcessCancelled = True Then gp.Cancel = True
                Next
                State.NumberOfFile = i + 1
                If State.NumberOfFile >= State.NumberOfFilesInList Then
                    gp.HasMorePages = False
                Else
                    gp.HasMorePages = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the current view on one page without autoscaling. RescaleIt makes ReScalePrintWindow
    ''' take the scale factors from ScreenSurface, while the vertical flip in the Print_ routines
    ''' uses the page's clip height.
    ''' </summary>
    Private Sub PrintSinglePageHandler(ByVal sender As Object, ByVal gp As System.Drawing.Printing.PrintPageEventArgs)
        Dim nTopXMargin, nTopYMargin, nWidth, nHeight As Integer

        nTopXMargin = 0
        nTopYMargin = 0
        nWidth = gp.MarginBounds.Width - 100
        nHeight = gp.MarginBounds.Width - 100

        gp.Graphics.Clip = New Region(New Rectangle(nTopXMargin, nTopYMargin, nWidth, nHeight))

        Me.IsInitializing = True
        Me.Plot_Print(False, False, True, False, gp.Graphics)
        If gblProcessCancelled = True Then gp.Cancel = True
        Me.IsInitializing = False
    End Sub

    Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClose.Click, cmdClose.Click
        ' The form is hidden rather than closed, so its data survives, and its position is saved
        ' as "left:top" for the next Load.
        Me.Visible = False
        Setup.WindowPlot = CStr(Me.Left) & ":" & CStr(Me.Top)
    End Sub

    Private Sub frmPlot_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Left button is &H100000 and right is &H200000 in MouseButtons, so integer division gives
        ' 1 and 2; the handler only hides the cursor readout once the pointer leaves picPlot.
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        lblCursor.Visible = False
    End Sub

    Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim mRet As Integer

        If button = 1 Then
            ' Releasing capture and sending a non-client left-button-down on the caption makes
            ' Windows drag the form as if by its title bar.
            ReleaseCapture()
            mRet = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub

    ''' <summary>
    ''' Redraws with the existing scale factors and without clearing; skipped while IsInitializing
    ''' is set so prints and control updates are not interrupted.
    ''' </summary>
    Private Sub picPlot_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPlot.Paint
        'Redraw the screen after the PC screen is re-sized e.g when another window is maximised
        If IsInitializing = False Then Plot_Print(False, False, False, False, ScreenSurface)
    End Sub

    Private Sub picPlot_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picPlot.MouseMove
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim Y, X As Single
        Dim YValue, XValue As Single

        Dim pnPen As New Drawing.Pen(Drawing.Color.DarkGray, 1)

        X = eventArgs.X
        Y = eventArgs.Y

        ' With no left or right button held, the pixel position is turned back into data values. Y
        ' is negated and picPlot.Height passed because pixel Y grows downward, the reverse of how
        ' Print_ routines call ConvertToPixel.
        If (button <> 1) And (button <> 2) Then
            lblCursor.Visible = True
            XValue = ConvertToValue(0, X, XOrigin, XAxisMin, ScaleFactorX)
            YValue = ConvertToValue(picPlot.Height, -Y, YOrigin, YAxisMin, ScaleFactorY)
            lblCursor.Left = CInt(X)
            lblCursor.Top = CInt(Y)
            lblCursor.Text = Numberformat(XValue) & ", " & Numberformat(YValue)
        End If

        ' While dragging, the rectangle from the press point to the pointer is drawn straight onto
        ' the screen. Earlier outlines stay until a Plot_Print with ClearFirst repaints the area.
        If button = 1 Or button = 2 Then
            lblCursor.Visible = False
            ScreenSurface.DrawLine(pnPen, ZoomX1, ZoomY1, X, ZoomY1)
            ScreenSurface.DrawLine(pnPen, X, ZoomY1, X, Y)
            ScreenSurface.DrawLine(pnPen, X, Y, ZoomX1, Y)
            ScreenSurface.DrawLine(pnPen, ZoomX1, Y, ZoomX1, ZoomY1)
            ZoomX2 = X
            ZoomY2 = Y
        End If
    End Sub

    Private Sub picPlot_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picPlot.MouseDown
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X, Y As Single

        X = eventArgs.X
        Y = eventArgs.Y

        lblCursor.Visible = False

        ' Both corners start at the press point, so a click without a drag leaves equal corners,
        ' which MouseUp treats as no zoom.
        If button = 1 Or button = 2 Then
            ZoomX1 = X
            ZoomY1 = Y
            ZoomX2 = X
            ZoomY2 = Y
        End If
    End Sub

    ''' <summary>
    ''' Left-button drag zooms into the rectangle; right-button drag zooms out so the current range
    ''' shrinks into the rectangle's place. In both cases the text boxes are refreshed afterwards.
    ''' </summary>
    Private Sub picPlot_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picPlot.MouseUp
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X, Y As Single
        Dim RatioX, RatioY, tempx, tempy As Single

        X = eventArgs.X
        Y = eventArgs.Y

        lblCursor.Visible = True
        If button = 1 Or button = 2 Then
            ZoomX2 = X
            ZoomY2 = Y
            ' Both extents must be non-zero; a purely horizontal or vertical drag changes nothing.
            If (ZoomX1 <> ZoomX2) And (ZoomY1 <> ZoomY2) Then
                ' After sorting, ZoomY1 is the top pixel and so maps to YAxisMax, while ZoomY2
                ' maps to YAxisMin. tempx and tempy keep the old minimums because ConvertToValue
                ' needs the old mapping.
                If ZoomX1 > ZoomX2 Then Swap(ZoomX1, ZoomX2)
                If ZoomY1 > ZoomY2 Then Swap(ZoomY1, ZoomY2)
                tempx = XAxisMin
                tempy = YAxisMin
                If button = 1 Then
                    XAxisMin = ConvertToValue(0, ZoomX1, XOrigin, tempx, ScaleFactorX)
                    YAxisMax = ConvertToValue(picPlot.Height, -ZoomY1, YOrigin, tempy, ScaleFactorY)
                    XAxisMax = ConvertToValue(0, ZoomX2, XOrigin, tempx, ScaleFactorX)
                    YAxisMin = ConvertToValue(picPlot.Height, -ZoomY2, YOrigin, tempy, ScaleFactorY)
                End If
                If button = 2 Then
                    ' RatioX is the full range divided by the rectangle's width in data units, and
                    ' each edge moves out by its distance to the rectangle times this ratio. For a
                    ' range 0..10 and a rectangle over 4..6, the ratio is 5, giving -20..30, where
                    ' the old range sits at the same 40–60% position.
                    RatioX = 1 / ((ZoomX2 - ZoomX1) / ScaleFactorX / (XAxisMax - tempx))
                    RatioY = 1 / ((ZoomY2 - ZoomY1) / ScaleFactorY / (YAxisMax - tempy))
                    XAxisMin = XAxisMin - (ConvertToValue(0, ZoomX1, XOrigin, tempx, ScaleFactorX) - tempx) * RatioX
                    XAxisMax = XAxisMax + (XAxisMax - ConvertToValue(0, ZoomX2, XOrigin, tempx, ScaleFactorX)) * RatioX
                    YAxisMin = YAxisMin - (ConvertToValue(picPlot.Height, -ZoomY2, YOrigin, tempy, ScaleFactorY) - tempy) * RatioY
                    YAxisMax = YAxisMax + (YAxisMax - ConvertToValue(picPlot.Height, -ZoomY1, YOrigin, tempy, ScaleFactorY)) * RatioY
                End If
                ' Scale factors must match the new range before the cleared redraw.
                ReScalePrintWindow()
                Plot_Print(False, False, True, True, ScreenSurface)
            End If

            txtXAxisMin.Text = VB6.Format(XAxisMin, "###0.0##")
            txtXAxisMax.Text = VB6.Format(XAxisMax, "###0.0##")
            txtYAxisMin.Text = VB6.Format(YAxisMin, "###0.0##")
            txtYAxisMax.Text = VB6.Format(YAxisMax, "###0.0##")
        End If
    End Sub

    ''' <summary>
    ''' Shifts the window by a tenth of its range without changing its size; "Left" moves 0..10 to
    ''' 1..11 and "Up" lowers both Y limits. Any other string only refreshes the text boxes and
    ''' redraws.
    ''' </summary>
    Private Sub ScrollPlot(ByRef DirectionToScroll As String)
        Dim i As Single
        If DirectionToScroll = "Up" Then
            i = (YAxisMax - YAxisMin) / 10
            YAxisMin = YAxisMin - i
            YAxisMax = YAxisMax - i
        End If
        If DirectionToScroll = "Down" Then
            i = (YAxisMax - YAxisMin) / 10
            YAxisMin = YAxisMin + i
            YAxisMax = YAxisMax + i
        End If
        If DirectionToScroll = "Left" Then
            i = (XAxisMax - XAxisMin) / 10
            XAxisMin = XAxisMin + i
            XAxisMax = XAxisMax + i
        End If
        If DirectionToScroll = "Right" Then
            i = (XAxisMax - XAxisMin) / 10
            XAxisMin = XAxisMin - i
            XAxisMax = XAxisMax - i
        End If

        txtXAxisMin.Text = VB6.Format(XAxisMin, "###0.0##")
        txtXAxisMax.Text = VB6.Format(XAxisMax, "###0.0##")
        txtYAxisMin.Text = VB6.Format(YAxisMin, "###0.0##")
        txtYAxisMax.Text = VB6.Format(YAxisMax, "###0.0##")

        If Me.Visible = True Then Plot_Print(False, False, True, True, ScreenSurface)
    End Sub

    Private Sub cmdScrollDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScrollDown.Click
        ScrollPlot("Down")
    End Sub

    Private Sub cmdScrollLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScrollLeft.Click
        ScrollPlot("Left")
    End Sub

    Private Sub cmdScrollRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScrollRight.Click
        ScrollPlot("Right")
    End Sub

    Private Sub cmdScrollUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScrollUp.Click
        ScrollPlot("Up")
    End Sub

    Private Sub cmdResetScale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetScale.Click
        ' Autoscales here so the Plot_Print call can just rescale and redraw.
        AutoScalePlot(True, True)
        If Me.Visible = True Then Plot_Print(False, False, True, True, ScreenSurface)
    End Sub

    Private Sub cmdRescale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRescale.Click
        ' Val reads the leading number of each box, so empty or non-numeric text becomes 0.
        XAxisMin = CSng(Val(txtXAxisMin.Text))
        XAxisMax = CSng(Val(txtXAxisMax.Text))
        YAxisMin = CSng(Val(txtYAxisMin.Text))
        YAxisMax = CSng(Val(txtYAxisMax.Text))

        ' Keeps each minimum no greater than its maximum before the scale factors are worked out.
        If XAxisMin > XAxisMax Then Swap(XAxisMin, XAxisMax)
        If YAxisMin > YAxisMax Then Swap(YAxisMax, YAxisMin)
        ReScalePrintWindow()

        txtXAxisMin.Text = VB6.Format(XAxisMin, "###0.0##")
        txtXAxisMax.Text = VB6.Format(XAxisMax, "###0.0##")
        txtYAxisMin.Text = VB6.Format(YAxisMin, "###0.0##")
        txtYAxisMax.Text = VB6.Format(YAxisMax, "###0.0##")

        If Me.Visible = True Then Plot_Print(False, False, True, True, ScreenSurface)
    End Sub

    ''' <summary>
    ''' MouseUp runs only on a user click, not when code sets Checked. Plot_Options re-encodes the
    ''' flags into every series before the cleared redraw.
    ''' </summary>
    Private Sub chkMarker_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkMarker.MouseUp
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Not IsInitializing Then
            If Me.Visible = True Then
                Plot_Options()
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If
    End Sub

    Private Sub chkLegend_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkLegend.MouseUp
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Not IsInitializing Then
            If Me.Visible = True Then
                Plot_Options()
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If
    End Sub

    Private Sub chkXGridlines_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkXGridlines.CheckStateChanged
        If Not IsInitializing Then
            If Me.Visible = True Then
                ' The grid flags are read by Plot_Print directly, so no Plot_Options call is
                ' needed.
                XGridlines = chkXGridlines.Checked
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If
    End Sub

    Private Sub chkYGridlines_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkYGridlines.CheckStateChanged
        If Not IsInitializing Then
            If Me.Visible = True Then
                YGridlines = chkYGridlines.Checked
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If
    End Sub

    Private Sub chkLines_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkLines.MouseUp
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Not IsInitializing Then
            If Me.Visible = True Then
                Plot_Options()
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If

    End Sub

    Private Sub chkPoints_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkPoints.MouseUp
        Dim button As Integer = eventArgs.Button \ &H100000
        Dim shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Not IsInitializing Then
            If Me.Visible = True Then
                Plot_Options()
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If
    End Sub

    Private Sub txtNumXGrid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumXGrid.TextChanged
        ' Assigned even while initializing; only the redraw is held back.
        NumXGrid = CSng(Val(txtNumXGrid.Text))
        If Not IsInitializing Then
            If Me.Visible = True Then
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If
    End Sub

    Private Sub txtNumYGrid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumYGrid.TextChanged
        NumYGrid = CSng(Val(txtNumYGrid.Text))

        If Not IsInitializing Then
            If Me.Visible = True Then
                Plot_Print(False, False, True, True, ScreenSurface)
            End If
        End If
    End Sub

    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        Dim FileName As String
        Dim DiskFile As IO.FileInfo
        Dim FilePath, GrfFileName As String
        Dim Mode As String = "Single"

        ' An empty name means the dialog was cancelled, and the sub exits without writing.
        FileName = SaveDiskFile("Text Files (*.txt)|*.txt|Grapher (*.grf)|*.grf|Excel (*.csv)|*.csv", "Export", False, True)

        If chkSplit.Checked = True Then Mode = "Multiple"
        If FileName = "" Then GoTo EndSub
        ' For a Grapher file, the data goes to a .csv with the same base name in the same folder,
        ' and the .grf is then created to refer to it.
        If UCase$(GetExtensionName(FileName)) = "GRF" Then
            DiskFile = My.Computer.FileSystem.GetFileInfo(FileName)
            FilePath = DiskFile.DirectoryName & "\"

            GrfFileName = FilePath & GetBaseName(FileName, ".") & ".csv"
            SavePlotDataToFile(PlotDataArray, GrfFileName, Mode, False)
            If Mode = "Single" Then
                CreateGrapherFile(GrfFileName, FileName, 2, 3, XAxisTitle, YAxisTitle, 1, False, 1, "", True)
            Else
                ' In multiple mode the series count passed is the number of series, UBound of
                ' dimension 3 plus one.
                CreateGrapherFile(GrfFileName, FileName, 2, 3, XAxisTitle, YAxisTitle, UBound(PlotDataArray, 3) + 1, False, 1, "", True)
            End If
        Else
            ' Any other extension gets the data written directly to the chosen file.
            SavePlotDataToFile(PlotDataArray, FileName, Mode, True)
        End If

EndSub:
    End Sub

    ''' <summary>
    ''' Finds the data range over rows 1 and up of every series for each requested axis, using only
    ''' rows where both X and Y are numeric. Maximums start at 0, so all-negative data keeps 0 as
    ''' the top; minimums start at 9999, and a minimum still at that value is later reset to 0. The
    ''' limits are then clamped, widened when they are equal, rounded outward, and grid counts are
    ''' derived.
    ''' </summary>
    Public Sub AutoScalePlot(ByRef AutoScaleX As Boolean, ByRef AutoScaleY As Boolean)
        Dim k, i As Integer
        Dim RangeX, RangeY As Single

        If AutoScaleX = True Then
            XAxisMin = 9999
            XAxisMax = 0
        End If
        If AutoScaleY = True Then
            YAxisMin = 9999
            YAxisMax = 0
        End If

        If AutoScaleX = True Or AutoScaleY = True Then
            For k = 0 To UBound(PlotDataArray, 3)
                For i = 1 To UBound(PlotDataArray, 2)
                    If IsNumeric(PlotDataArray(1, i, k)) And IsNumeric(PlotDataArray(2, i, k)) Then
                        If AutoScaleX = True Then
                            If PlotDataArray(1, i, k) < XAxisMin Then XAxisMin = CSng(PlotDataArray(1, i, k))
                            If PlotDataArray(1, i, k) > XAxisMax Then XAxisMax = CSng(PlotDataArray(1, i, k))
                        End If
                        If AutoScaleY = True Then
                            If PlotDataArray(2, i, k) < YAxisMin Then YAxisMin = CSng(PlotDataArray(2, i, k))
                            If PlotDataArray(2, i, k) > YAxisMax Then YAxisMax = CSng(PlotDataArray(2, i, k))
                        End If
                    End If
                Next i
            Next k

            ' Limits are clamped to ±1,000,000.
            YAxisMax = Minimum(YAxisMax, 1000000)
            XAxisMax = Minimum(XAxisMax, 1000000)

            YAxisMin = Maximum(YAxisMin, -1000000)
            XAxisMin = Maximum(XAxisMin, -1000000)

            If AutoScaleY = True Then
                ' A single value is widened by 20% each way, so 5 becomes 4..6; 0 stays 0..0 and
                ' the next check turns it into -1..1.
                If YAxisMin = YAxisMax Then
                    YAxisMin = YAxisMin - (0.2 * YAxisMin)
                    YAxisMax = YAxisMax + (0.2 * YAxisMax)
                End If
                If YAxisMin = 9999 Then YAxisMin = 0
                If YAxisMin = 0 And YAxisMax = 0 Then
                    YAxisMin = -1
                    YAxisMax = 1
                End If
            End If

            If AutoScaleX = True Then
                If XAxisMin = XAxisMax Then
                    XAxisMin = XAxisMin - (0.2 * XAxisMin)
                    XAxisMax = XAxisMax + (0.2 * XAxisMax)
                End If
                If XAxisMin = 9999 Then XAxisMin = 0
                If XAxisMin = 0 And XAxisMax = 0 Then
                    XAxisMin = -1
                    XAxisMax = 1
                End If
            End If

            RangeX = XAxisMax - XAxisMin
            RangeY = YAxisMax - YAxisMin

            If AutoScaleX = True Then
                ' The second argument is the value's exponent in two-digit-mantissa form plus one.
                ' For 1234 the text is "12E+002", Right gives "+002", and the result is 3.
                XAxisMin = RoundDown(XAxisMin, CShort(Val(Microsoft.VisualBasic.Right(VB6.Format(XAxisMin, "00E+000"), 4)) + 1))
                XAxisMax = RoundUp(XAxisMax, CShort(Val(Microsoft.VisualBasic.Right(VB6.Format(XAxisMax, "00E+000"), 4)) + 1))
            End If

            If AutoScaleY = True Then
                YAxisMin = RoundDown(YAxisMin, CShort(Val(Microsoft.VisualBasic.Right(VB6.Format(YAxisMin, "00E+000"), 4)) + 1))
                YAxisMax = RoundUp(YAxisMax, CShort(Val(Microsoft.VisualBasic.Right(VB6.Format(YAxisMax, "00E+000"), 4)) + 1))
            End If

            RangeX = XAxisMax - XAxisMin
            RangeY = YAxisMax - YAxisMin

            ' Grid counts are derived from the rounded ranges, not the raw ones.
            If AutoScaleX = True Then NumXGrid = DivideUp(RangeX)
            If AutoScaleY = True Then NumYGrid = DivideUp(RangeY)

            txtXAxisMin.Text = VB6.Format(XAxisMin, "###0.0##")
            txtXAxisMax.Text = VB6.Format(XAxisMax, "###0.0##")
            txtYAxisMin.Text = VB6.Format(YAxisMin, "###0.0##")
            txtYAxisMax.Text = VB6.Format(YAxisMax, "###0.0##")
        End If
    End Sub

    ''' <summary>
    ''' Pixels per data unit are the clip size less 1.5 margins divided by the range; a width of 680
    ''' with XOrigin 80 and a range of 0..10 gives 56. An equal range uses the full size to avoid
    ''' dividing by zero. On error, ProcessError decides: vbIgnore skips the statement, and anything
    ''' else retries it.
    ''' </summary>
    Public Sub ReScalePrintWindow()
        On Error GoTo LocalError
        Dim PrintHeight, PrintWidth As Single
        PrintHeight = ScreenSurface.VisibleClipBounds.Height
        PrintWidth = ScreenSurface.VisibleClipBounds.Width

        If YAxisMax = YAxisMin Then
            ScaleFactorY = PrintHeight
        Else
            ScaleFactorY = CSng((PrintHeight - 1.5 * YOrigin) / (YAxisMax - YAxisMin))
        End If

        If XAxisMax = XAxisMin Then
            ScaleFactorX = PrintWidth
        Else
            ScaleFactorX = CSng((PrintWidth - 1.5 * XOrigin) / (XAxisMax - XAxisMin))
        End If
        Exit Sub
LocalError:
        If ProcessError(Err.Number, Err.Description, Err.Source, "rescaling plot window") = vbIgnore Then
            Resume Next
        End If
        Resume
    End Sub

    Public Sub Plot_Clear(ByRef PlotSurface As System.Drawing.Graphics)
        ' Fills with light grey, RGB(224, 224, 224) converted from an OLE colour.
        PlotSurface.Clear(ColorTranslator.FromOle(RGB(224, 224, 224)))
    End Sub

    Public Sub Plot_Print(ByRef AutoScaleX As Boolean, ByRef AutoScaleY As Boolean, ByVal RescaleIt As Boolean, ByVal ClearFirst As Boolean, ByRef PlotSurface As System.Drawing.Graphics)
        'AutoScaleX,Y   Automatically determine the range for the X or Y axis, or both
        'RescaleIt      Rescale the plotting area, otherwise the scale factors are unchanged
        'ClearFirst     Clear plot before drawing
        Dim i, k As Single
        Dim YStart As Single
        Dim XStart As Single
        Dim XValue, YValue As Single
        Dim Symbol As Integer
        Dim DataSeries As String
        Dim temp As String


        ' With no data rows there is nothing to draw, and nothing is cleared or rescaled.
        If UBound(PlotDataArray, 2) <= 0 Then
            Exit Sub
        End If

        If AutoScaleX = True Or AutoScaleY = True Then
            AutoScalePlot(AutoScaleX, AutoScaleY)
        End If

        If ClearFirst = True Then
            Plot_Clear(PlotSurface)
        End If

        ' The order matters: autoscale sets the limits, the scale factors follow them, and only
        ' then are points converted to pixels.
        If RescaleIt = True Or ScaleFactorX = 0 Or ScaleFactorY = 0 Then ReScalePrintWindow()

        'Update the caption
        lblCaption.Text = Title
        ' -999 means no previous point yet for line drawing.
        XStart = -999
        YStart = -999

        For Symbol = 0 To UBound(PlotDataArray, 3)
            ' When the series name has a dot, its last three characters become the colour number
            ' for that series' points and lines; "run.012" gives 12, and no dot gives 0.
            DataSeries = ReadRecord(PlotDataArray(0, 0, Symbol), 2, ";")
            If InStr(1, DataSeries, ".") Then     'Does the string have a decimal point.
                DataSeries = Microsoft.VisualBasic.Right(DataSeries, 3)
            Else
                DataSeries = "0"
            End If

            For k = 1 To UBound(PlotDataArray, 2)
                ' Rows missing X or Y are skipped entirely and do not update the line start.
                If Not (IsNothing(PlotDataArray(1, CInt(k), Symbol)) Or IsNothing(PlotDataArray(2, CInt(k), Symbol))) Then
                    ' Points are drawn when the series' field 3 is "1" or the form-wide Points
                    ' flag is set.
                    If (ReadRecord(PlotDataArray(2, 0, Symbol), 3, ";") = "1") Or (Points = True) Then
                        If (PlotDataArray(1, CInt(k), Symbol) >= XAxisMin) And (PlotDataArray(1, CInt(k), Symbol) <= XAxisMax) And (PlotDataArray(2, CInt(k), Symbol) >= YAxisMin) And (PlotDataArray(2, CInt(k), Symbol) <= YAxisMax) Then 'Only plot the points that we need to
                            ' The first row of each series is drawn in colour 1, the rest in the
                            ' series colour.
                            If k = 1 Then
                                Print_Point(CSng(PlotDataArray(1, k, Symbol)), CSng(PlotDataArray(2, k, Symbol)), 1, PlotSurface)
                            Else
                                Print_Point(CSng(PlotDataArray(1, k, Symbol)), CSng(PlotDataArray(2, k, Symbol)), CInt(Val(DataSeries)), PlotSurface)
                            End If
                        End If
                    End If

                    ' Field 5 set: each point is labelled with its column-0 value formatted as a
                    ' whole number.
                    If ReadRecord(PlotDataArray(2, 0, Symbol), 5, ";") = "1" Then      'Is Text to be displayed
                        temp = PlotDataArray(0, CInt(k), Symbol)
                        If (PlotDataArray(1, CInt(k), Symbol) >= XAxisMin) And (PlotDataArray(1, CInt(k), Symbol) <= XAxisMax) And (PlotDataArray(2, CInt(k), Symbol) >= YAxisMin) And (PlotDataArray(2, CInt(k), Symbol) <= YAxisMax) Then
                            Print_Text(PlotDataArray(1, k, Symbol), PlotDataArray(2, k, Symbol), "L", VB6.Format(temp, "##0"), 0, 8, 1, PlotSurface)
                        End If
                    End If

                    ' Field 4 set: "MD" series label every point with its column-0 text, and "TD"
                    ' series label only the row named "Maximum", using the series colour code.
                    If ReadRecord(PlotDataArray(2, 0, Symbol), 4, ";") = "1" Then            ' Is a title to be displayed
                        Select Case ReadRecord(PlotDataArray(0, 0, Symbol), 1, ";")
                            Case "MD"
                                If PlotDataArray(1, CInt(k), Symbol) >= XAxisMin And PlotDataArray(1, CInt(k), Symbol) <= XAxisMax And PlotDataArray(2, CInt(k), Symbol) >= YAxisMin And PlotDataArray(2, CInt(k), Symbol) <= YAxisMax Then
                                    Print_Text(PlotDataArray(1, k, Symbol), PlotDataArray(2, k, Symbol), "L", PlotDataArray(0, k, Symbol), 0, 8, 1, PlotSurface)
                                End If
                            Case "TD"
                                If PlotDataArray(0, CInt(k), Symbol) = "Maximum" Then
                                    If PlotDataArray(1, CInt(k), Symbol) >= XAxisMin And PlotDataArray(1, CInt(k), Symbol) <= XAxisMax And PlotDataArray(2, CInt(k), Symbol) >= YAxisMin And PlotDataArray(2, CInt(k), Symbol) <= YAxisMax Then
                                        Print_Text(PlotDataArray(1, k, Symbol), PlotDataArray(2, k, Symbol), "L", DataSeries, 0, 8, 1, PlotSurface)
                                    End If
                                End If
                        End Select
                    End If

                    ' Field 2 set: a segment joins the previous point to this one when both lie
                    ' inside the axis window. k > 1 matters because XStart is not reset between
                    ' series, so without it the last point of one series would join the first of
                    ' the next.
                    If (ReadRecord(PlotDataArray(2, 0, Symbol), 2, ";") = "1") And XStart <> -999 Then
                        If (PlotDataArray(1, CInt(k), Symbol) >= XAxisMin) And (PlotDataArray(1, CInt(k), Symbol) <= XAxisMax) And (PlotDataArray(2, CInt(k), Symbol) >= YAxisMin) And (PlotDataArray(2, CInt(k), Symbol) <= YAxisMax) And (XStart >= XAxisMin) And (XStart <= XAxisMax) And (YStart >= YAxisMin) And (YStart <= YAxisMax) And (k > 1) Then
                            Print_Line(XStart, YStart, CSng(PlotDataArray(1, k, Symbol)), CSng(PlotDataArray(2, k, Symbol)), 0, 1, CInt(Val(DataSeries)), PlotSurface)
                        End If
                    End If
                    ' Remembered even when outside the window, so segments crossing the edge are
                    ' skipped.
                    XStart = CSng(PlotDataArray(1, k, Symbol))
                    YStart = CSng(PlotDataArray(2, k, Symbol))
                Else

                End If
            Next k
        Next Symbol


        ' Titles are placed in data coordinates offset by fractions of the range so they fall in
        ' the margins: the X title 9% below the bottom, the Y title 5% to the left, and the owner,
        ' title and time stamp above the top.
        If ShowAxesTitles Then
            XValue = (XAxisMax + XAxisMin) / 2
            YValue = YAxisMin - (0.09 * (YAxisMax - YAxisMin))
            Print_Text(XValue, YValue, "C", XAxisTitle, 0, 10, 1, PlotSurface)

            XValue = XAxisMin - (0.05 * (XAxisMax - XAxisMin))

            YValue = (YAxisMax + YAxisMin) / 2

            Print_Text(XValue, YValue, "R", YAxisTitle, 0, 10, 1, PlotSurface)

            XValue = XAxisMin - (0.1 * (XAxisMax - XAxisMin))
            YValue = YAxisMax + (0.08 * (YAxisMax - YAxisMin))

            Print_Text(XValue, YValue, "L", Setup.InstrumentOwner, 0, 8, 1, PlotSurface)


            XValue = XAxisMin - (0.1 * (XAxisMax - XAxisMin))
            YValue = YAxisMax + (0.035 * (YAxisMax - YAxisMin))
            Print_Text(XValue, YValue, "L", Title & "  Printed: " & Today & "," & TimeOfDay, 0, 8, 1, PlotSurface)
        End If 'Printing titles

        'Selecting Gridlines is determined (X,Y) and are drawn here
        If YAxisMin < YAxisMax Then
            If YGridlines = True And NumYGrid > 0 Then
                XValue = XAxisMin
                ' Lines above the minimum are dotted with width 1, while the line at the minimum
                ' is solid with width 2 and serves as the axis; each gets a right-aligned value
                ' caption.
                For i = YAxisMin To YAxisMax Step (YAxisMax - YAxisMin) / NumYGrid
                    YValue = i

                    If (i > YAxisMin) And (i <= YAxisMax) Then
                        Print_Line(XValue, YValue, XAxisMax, YValue, 1, 1, 1, PlotSurface)
                        Print_Text(XValue - (0.05 * (XAxisMax - XAxisMin)), YValue, "R", Numberformat(i), 0, 8, 1, PlotSurface)
                    End If
                    If i = YAxisMin Then
                        Print_Line(XValue, YValue, XAxisMax, YValue, 0, 2, 1, PlotSurface)
                        Print_Text(XValue - (0.05 * (XAxisMax - XAxisMin)), YValue, "R", Numberformat(i), 0, 8, 1, PlotSurface)
                    End If
                Next i
            End If
        End If
        If XAxisMin < XAxisMax Then
            If XGridlines = True And NumXGrid > 0 Then
                YValue = YAxisMin
                ' Same scheme for vertical lines, with captions centred 5% of the Y range below
                ' the bottom.
                For i = XAxisMin To XAxisMax Step (XAxisMax - XAxisMin) / NumXGrid
                    XValue = i
                    If (i > XAxisMin) And (i <= XAxisMax) Then
                        Print_Line(XValue, YValue, XValue, YAxisMax, 1, 1, 1, PlotSurface)
                        Print_Text(XValue, (YValue - 0.05 * (YAxisMax - YAxisMin)), "C", Numberformat(i), 0, 8, 1, PlotSurface)
                    End If

                    If i = XAxisMin Then
                        Print_Line(XValue, YValue, XValue, YAxisMax, 0, 2, 1, PlotSurface)
                        Print_Text(XValue, (YValue - 0.05 * (YAxisMax - YAxisMin)), "C", Numberformat(i), 0, 8, 1, PlotSurface)
                    End If
                Next i
            End If
        End If


        ' For "AF" data, field 6 and the first colon part of field 4 of the first series' header
        ' are multiplied by 1000 and shown under the plot.
        If ReadRecord(PlotDataArray(0, 0, 0), 1, ";") = "AF" Then
            i = CSng(Val(ReadRecord(PlotDataArray(0, 0, 0), 6, ";")))
            k = CSng(Val(ReadRecord(ReadRecord(PlotDataArray(0, 0, 0), 4, ";"), 1, ":")))
            XValue = XAxisMin - (0.1 * (XAxisMax - XAxisMin))
            YValue = YAxisMin - (0.15 * (YAxisMax - YAxisMin))
            Print_Text(XValue, YValue, "L", "Normalised Radius: " & VB6.Format(k * 1000, "###0.0 nm"), 0, 8, 1, PlotSurface)
            YValue = YAxisMin - (0.2 * (YAxisMax - YAxisMin))
            Print_Text(XValue, YValue, "L", "Plastic Depth: " & VB6.Format(i * 1000, "###0.0 nm"), 0, 8, 1, PlotSurface)
        End If

        Exit Sub
LocalError:
        If ProcessError(Err.Number, Err.Description, Err.Source, "printing plot") = vbIgnore Then
            Resume Next
        End If
        Resume
    End Sub

    ''' <summary>
    ''' Converts a data coordinate to a DrawString top-left corner. Half the text height, in data
    ''' units, is added to Y so the text is vertically centred on the point. "L" puts the left edge
    ''' at X, "R" the right edge, and anything else centres it. Every call in this form passes 0 for
    ''' Rotate.
    ''' </summary>
    Public Sub Print_Text(ByRef Xcoordinate As Single, ByRef YCoordinate As Single, ByRef Alignment As String, ByRef TextString As String, ByVal Rotate As Single, ByVal SizeToPrint As Integer, ByVal Colour As Integer, ByRef PlotSurface As System.Drawing.Graphics)
        Dim TextColour As System.Drawing.Color
        Dim PrintHeight, PrintWidth As Single
        Dim FontColour As Drawing.SolidBrush
        Dim TextFont As Drawing.Font
        Dim TextSize As New System.Drawing.SizeF()

        TextFont = New Drawing.Font("Arial", SizeToPrint, Drawing.FontStyle.Bold)
        TextColour = System.Drawing.Color.Black
        TextColour = ColourLookup(CShort(Colour))
        FontColour = New Drawing.SolidBrush(TextColour)


        PrintHeight = PlotSurface.VisibleClipBounds.Height
        PrintWidth = PlotSurface.VisibleClipBounds.Width

        TextSize = PlotSurface.MeasureString(TextString, TextFont) 'Returns the size of the text to be printed

        ' ConvertToPixel is called with the surface height and the result negated to get a
        ' downward pixel Y, the same pattern Print_Point and Print_Line use.
        Dim YPosition As Integer = -1 * ConvertToPixel(PrintHeight, YCoordinate + ((TextSize.Height / 2) / ScaleFactorY), YOrigin, YAxisMin, ScaleFactorY)

        Dim XPosition As Integer
        Select Case Alignment
            Case "L"
                XPosition = ConvertToPixel(0, Xcoordinate, XOrigin, XAxisMin, ScaleFactorX)
            Case "R"
                XPosition = ConvertToPixel(0, Xcoordinate - (TextSize.Width / ScaleFactorX), XOrigin, XAxisMin, ScaleFactorX)
            Case Else
                XPosition = ConvertToPixel(0, Xcoordinate - ((TextSize.Width / ScaleFactorX) / 2), XOrigin, XAxisMin, ScaleFactorX)
        End Select

        If Rotate <> 0 Then
            PlotSurface.RotateTransform(Rotate)
        End If
        PlotSurface.DrawString(TextString, TextFont, FontColour, XPosition, YPosition)
    End Sub

    ''' <summary>
    ''' Moves left and up by half PointSize, turned into data units, so the marker's bounding square
    ''' is centred on the value. With PointSize 4 and ScaleFactorX 56, the shift is 2/56 of a unit,
    ''' or 2 pixels.
    ''' </summary>
    Public Sub Print_Point(ByVal XCoordinate As Single, ByVal YCoordinate As Single, ByRef Colour As Integer, ByRef PlotSurface As System.Drawing.Graphics)
        Dim TextColour As System.Drawing.Color
        TextColour = System.Drawing.Color.Black
        TextColour = ColourLookup(CShort(Colour))
        Dim PointColour As Drawing.SolidBrush = New Drawing.SolidBrush(TextColour)

        Dim PrintHeight, PrintWidth As Single
        PrintHeight = PlotSurface.VisibleClipBounds.Height
        PrintWidth = PlotSurface.VisibleClipBounds.Width

        Dim XPosition As Integer = ConvertToPixel(0, XCoordinate - (PointSize / 2 / ScaleFactorX), XOrigin, XAxisMin, ScaleFactorX)
        Dim YPosition As Integer = -1 * ConvertToPixel(PrintHeight, YCoordinate + (PointSize / 2 / ScaleFactorY), YOrigin, YAxisMin, ScaleFactorY)

        Select Case DataPoint
            Case "Circle"
                PlotSurface.FillEllipse(PointColour, XPosition, YPosition, PointSize, PointSize)
            Case "Image"
                If Not IsNothing(PointImage) Then
                    ' The image is centred on the already-offset corner.
                    XPosition = CInt(XPosition - (PointImage.Width / 2))
                    YPosition = CInt(YPosition - (PointImage.Height / 2))
                    PlotSurface.DrawImage(PointImage, XPosition, YPosition)
                Else
                    PlotSurface.FillEllipse(PointColour, XPosition, YPosition, PointSize, PointSize)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Style 0 is solid and 1 is dotted; other values keep the pen's default. The form-wide
    ''' LineWidth, not LWidth, decides whether anything is drawn, and PlotSettingsDefault sets it to
    ''' 1. Errors go through ProcessError as in ReScalePrintWindow.
    ''' </summary>
    Public Sub Print_Line(ByVal startx As Single, ByVal starty As Single, ByVal XCoordinate As Single, ByVal YCoordinate As Single, ByRef LStyle As Integer, ByRef LWidth As Integer, ByRef Colour As Integer, ByRef PlotSurface As System.Drawing.Graphics)
        Dim TextColour As System.Drawing.Color
        Dim PrintHeight, PrintWidth As Single
        Dim LinePen As System.Drawing.Pen

        TextColour = System.Drawing.Color.Black
        TextColour = ColourLookup(CShort(Colour))

        LinePen = New System.Drawing.Pen(TextColour, LWidth)

        On Error GoTo LocalError


        PrintHeight = PlotSurface.VisibleClipBounds.Height
        PrintWidth = PlotSurface.VisibleClipBounds.Width

        Select Case LStyle
            Case 0
                LinePen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
            Case 1
                LinePen.DashStyle = Drawing.Drawing2D.DashStyle.Dot
        End Select

        If LineWidth > 0 Then
            Dim PixelStartX As Integer = ConvertToPixel(0, startx, XOrigin, XAxisMin, ScaleFactorX)
            Dim PixelStartY As Integer = -1 * ConvertToPixel(PrintHeight, starty, YOrigin, YAxisMin, ScaleFactorY)
            Dim PixelEndX As Integer = ConvertToPixel(0, XCoordinate, XOrigin, XAxisMin, ScaleFactorX)
            Dim PixelEndY As Integer = -1 * ConvertToPixel(PrintHeight, YCoordinate, YOrigin, YAxisMin, ScaleFactorY)

            PlotSurface.DrawLine(LinePen, PixelStartX, PixelStartY, PixelEndX, PixelEndY)
        End If
        Exit Sub
LocalError:
        If ProcessError(Err.Number, Err.Description, Err.Source, "plotting line") = vbIgnore Then
            Resume Next
        End If
        Resume
    End Sub

    ''' <summary>
    ''' Rebuilds each series' attribute record as field 1 followed by four 0/1 flags for lines,
    ''' points, marker and legend. These become fields 2 to 5, which Plot_Print reads; marker turns
    ''' on titles and legend turns on point labels. "A;0;1;0;0" with Lines checked becomes
    ''' "A;1;1;0;0".
    ''' </summary>
    Private Sub Plot_Options()
        'Serialise options with the data series
        Dim i As Integer
        Dim AttributeString As String

        Marker = chkMarker.Checked
        Lines = chkLines.Checked
        Legend = chkLegend.Checked
        Points = chkPoints.Checked

        For i = 0 To UBound(PlotDataArray, 3)
            AttributeString = ReadRecord(PlotDataArray(2, 0, i), 1, ";")
            PlotDataArray(2, 0, i) = AttributeString
            If Lines = True Then
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";1"
            Else
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";0"
            End If
            If Points = True Then
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";1"
            Else
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";0"
            End If
            If Marker = True Then
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";1"
            Else
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";0"
            End If
            If Legend = True Then
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";1"
            Else
                PlotDataArray(2, 0, i) = PlotDataArray(2, 0, i) + ";0"
            End If
        Next i
    End Sub

End Class
