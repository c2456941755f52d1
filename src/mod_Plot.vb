Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Module mod_Plot

	'We will do a dataplot transformation here also
	'ArrayName is, thus, the

	'This procedure puts the data into the plots in a particular format:
	'the first column is the blank column put in because of the legends;
	'the second column, {1,0}, is the data from the setup sheet; the third
	'{2,0} contains the current options set on the plot screen (markers on or off,
	'points on or off, etc); the item {0,0} is the plot title and contains the
	'filename identcode, and blank everywhere else. Subsequently,
	'the XAxis label comes next and all the data, point by point and
	'transformed if need be. Fourth is the YAxis data. Go down the rows
	'for the data; go across the columns for point, then the next row for point....

	Sub PreparePlotData(ByVal PlotNumber As Integer, ByRef ArrayName(,) As Object, ByVal xAxisLabel As String, ByVal yAxisLabel As String, ByVal ClearPrevious As Boolean, ByVal Mask As String)

		'The purpose of the next couple lines is to send back what plot number we need to place
		'the plot and determine which is the axis of interest, either x or y.

		Dim Plot0 As frmPlot = mod_Global.Plot0
		' Any other number keeps the Plot0 set in the declaration.
		Select Case PlotNumber
			Case 0 : Plot0 = mod_Global.Plot0
			Case 1 : Plot0 = mod_Global.Plot1
			Case 2 : Plot0 = mod_Global.Plot2
			Case 3 : Plot0 = mod_Global.Plot3
		End Select

		Plot0.Mask = Mask
		Plot0.PlotID = PlotNumber
		Dim N As Integer, totalColumn As Integer, PlotXaxisColumn As Integer, PlotYaxisColumn As Integer, temp As String, rtitle As String, ncount As Integer

		'put in the extra column
		ncount = 0
		temp = ""
		rtitle = ""
		'find the proper columns for plotting
		If ClearPrevious Then
			ReDim Plot0.PlotDataArray(2, UBound(ArrayName, 2), 0)
		Else
			' Only the last dimension can grow under ReDim Preserve, so each added series goes in
			' the third index and keeps the row count of the first series. A longer series is cut
			' off at that count by the row check further down.
			ReDim Preserve Plot0.PlotDataArray(2, UBound(Plot0.PlotDataArray, 2), UBound(Plot0.PlotDataArray, 3) + 1)
		End If

		' If a label is not found, its column index stays 0, so the sensor/label column is used as
		' the axis.
		For N = 1 To UBound(ArrayName, 1)
			If ArrayName(N, 0) = xAxisLabel Then
				PlotXaxisColumn = N
				Exit For
			End If
		Next N

		For N = 1 To UBound(ArrayName, 1)
			If ArrayName(N, 0) = yAxisLabel Then
				PlotYaxisColumn = N
				Exit For
			End If
		Next N

		'now load the headers.='
		If Plot0.XAxisTitle = CStr(ArrayName(0, 0)) Then Plot0.PlotDataArray(0, 0, UBound(Plot0.PlotDataArray, 3)) = "Label" Else Plot0.PlotDataArray(0, 0, UBound(Plot0.PlotDataArray, 3)) = CStr(ArrayName(0, 0))
		If xAxisLabel = "File" Then
			Plot0.PlotDataArray(1, 0, UBound(Plot0.PlotDataArray, 3)) = "File"
		Else
			' With column 0 as the axis, the title is taken from the second ";" field instead of
			' the first.
			If Math.Abs(PlotXaxisColumn) = 0 Then Plot0.PlotDataArray(1, 0, UBound(Plot0.PlotDataArray, 3)) = mod_Utilities.ReadRecord(ArrayName(Math.Abs(PlotXaxisColumn), 0), 2, ";") Else Plot0.PlotDataArray(1, 0, UBound(Plot0.PlotDataArray, 3)) = mod_Utilities.ReadRecord(ArrayName(Math.Abs(PlotXaxisColumn), 0), 1, ";")
		End If
		If yAxisLabel = "File" Then Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) = "File" Else Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) = mod_Utilities.ReadRecord(ArrayName(Math.Abs(PlotYaxisColumn), 0), 1, ";")

		Plot0.XAxisTitle = CStr(Plot0.PlotDataArray(1, 0, UBound(Plot0.PlotDataArray, 3)))
		Plot0.YAxisTitle = CStr(Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)))

		'Now we need the extension of the file to put into Plot0
		temp = mod_Utilities.ReadRecord(Plot0.PlotDataArray(0, 0, UBound(Plot0.PlotDataArray, 3)), 2, ";")
		' temp is the test-file extension only when the series title's second field contains a
		' dot. Otherwise it is "0", which also drives the "File" x values below.
		If InStr(1, temp, ".") <> 0 Then temp = mod_FileIO.GetExtensionName(State.TestDataFile) Else temp = "0"

		'now complete the set-up on the plots: Title, and X and Yaxis labels
		Plot0.Title = "Plot " + CStr(PlotNumber + 1) + ": " + Plot0.YAxisTitle + " vs " + Plot0.XAxisTitle + " " + temp
		Plot0.XAxis = xAxisLabel
		Plot0.YAxis = yAxisLabel

		'xAxisLabel: not necessarily "Time" or "Load"
		'Get rtitle which will be xaxislabel
		rtitle = mod_Utilities.ReadRecord(Plot0.PlotDataArray(0, 0, UBound(Plot0.PlotDataArray, 3)), 1, ";")

		'This information needs to be updated as well
		If VarType(Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3))) = vbString Or IsNothing(Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3))) Then
			'unscaled x and y axes, no lines, no points, 1pt x 1pt marker
			ncount = 1
			Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) = Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) + ";" + VB6.Format(Int(Math.Abs(CInt(Plot0.Lines))), "0")
			Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) = Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) + ";" + VB6.Format(Int(Math.Abs(CInt(Plot0.Points))), "0")
			Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) = Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) + ";" + VB6.Format(Int(Math.Abs(CInt(Plot0.Marker))), "0")
			Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) = Plot0.PlotDataArray(2, 0, UBound(Plot0.PlotDataArray, 3)) + ";" + VB6.Format(Int(Math.Abs(CInt(Plot0.Legend))), "0") + ";"
		Else
			ncount = 0
		End If
		totalColumn = 1
		'Next step, put in the rest of the numbers for N = 0 to 50 then for file.
		For N = ncount To UBound(ArrayName, 2)
			'X-axis logic as before; plot the data score regardless 

			'Mask is "All", the particular sensor, or "*"
			If ((((Plot0.Mask = "All") Or (CStr(ArrayName(0, N)) = Plot0.Mask)) And IsNumeric(ArrayName(Math.Abs(PlotYaxisColumn), N))) Or (Plot0.Mask = "*")) And Not IsNothing(ArrayName(Math.Abs(PlotYaxisColumn), N)) Then
				' Rows past the size set by the clearing call are skipped. totalColumn does not
				' advance for them.
				If N <= UBound(Plot0.PlotDataArray, 2) Then
					' The label column is copied only when the source has more than three columns.
					If UBound(ArrayName, 1) > 2 Then Plot0.PlotDataArray(0, N, UBound(Plot0.PlotDataArray, 3)) = ArrayName(0, N) Else Plot0.PlotDataArray(0, N, UBound(Plot0.PlotDataArray, 3)) = "Label"
					If xAxisLabel = "File" Then
						' With no extension, x is a running count of the kept rows, so the first
						' kept row is 1, the second 2, and so on.
						If temp <> "0" Then Plot0.PlotDataArray(1, N, UBound(Plot0.PlotDataArray, 3)) = Val(temp) Else Plot0.PlotDataArray(1, N, UBound(Plot0.PlotDataArray, 3)) = totalColumn
					Else
						' The Else belongs to the inner If. A series titled "MD" is negated. A
						' non-numeric cell leaves that point unset.
						If IsNumeric(ArrayName(Math.Abs(PlotXaxisColumn), N)) And Not IsNothing(ArrayName(Math.Abs(PlotXaxisColumn), N)) Then If rtitle = "MD" Then Plot0.PlotDataArray(1, N, UBound(Plot0.PlotDataArray, 3)) = -1 * CSng(ArrayName(Math.Abs(PlotXaxisColumn), N)) Else Plot0.PlotDataArray(1, N, UBound(Plot0.PlotDataArray, 3)) = CSng(ArrayName(Math.Abs(PlotXaxisColumn), N))
					End If
					If IsNumeric(ArrayName(Math.Abs(PlotYaxisColumn), N)) And Not IsNothing(ArrayName(Math.Abs(PlotYaxisColumn), N)) Then If rtitle = "MD" Then Plot0.PlotDataArray(2, N, UBound(Plot0.PlotDataArray, 3)) = -1 * CSng(ArrayName(Math.Abs(PlotYaxisColumn), N)) Else Plot0.PlotDataArray(2, N, UBound(Plot0.PlotDataArray, 3)) = CSng(ArrayName(Math.Abs(PlotYaxisColumn), N))
					totalColumn = totalColumn + 1
				Else
					'We can't plot a column that DNE, but we can still loop through everything and put the last one on
				End If
			End If
		Next N
	End Sub

	'Sets the filedata, gets the right set of data and labels correctly
	Function SetPlotLimits(ByVal PlotNumber As Integer, ByVal XAxisMin As Single, ByVal XAxisMax As Single, ByVal YAxisMin As Single, ByVal YAxisMax As Single) As Boolean
		'The purpose of the next couple lines is to send back what plot number we need to place
		'the plot and determine which is the axis of interest, either x or y.
		Dim PlotN As frmPlot

		' Numbers outside 0 to 3 fall back to Plot0.
		Select Case PlotNumber
			Case 0 : PlotN = mod_Global.Plot0
			Case 1 : PlotN = mod_Global.Plot1
			Case 2 : PlotN = mod_Global.Plot2
			Case 3 : PlotN = mod_Global.Plot3
			Case Else : PlotN = mod_Global.Plot0
		End Select

		PlotN.XAxisMin = XAxisMin
		PlotN.XAxisMax = XAxisMax
		PlotN.YAxisMin = YAxisMin
		PlotN.YAxisMax = YAxisMax

	End Function

	'Sets the filedata, gets the right set of data and labels correctly
	Function ShowPlotData(ByVal PlotNumber As Integer, ByRef AutoScaleX As Boolean, ByRef AutoScaleY As Boolean, ByVal RescaleIt As Boolean, ByVal ClearFirst As Boolean) As Boolean


		'The purpose of the next couple lines is to send back what plot number we need to place
		'the plot and determine which is the axis of interest, either x or y.
		Dim PlotN As frmPlot

		Select Case PlotNumber
			Case 0 : PlotN = mod_Global.Plot0
			Case 1 : PlotN = mod_Global.Plot1
			Case 2 : PlotN = mod_Global.Plot2
			Case 3 : PlotN = mod_Global.Plot3
			Case Else : PlotN = mod_Global.Plot0
		End Select

		' A hidden plot window is not redrawn.
		If PlotN.Visible Then PlotN.Plot_Print(AutoScaleX, AutoScaleY, RescaleIt, ClearFirst, PlotN.ScreenSurface)

	End Function

	'Sets the filedata, gets the right set of data and labels correctly
	'Puts data where the x axis is time

	Function PrintAreaData(ByVal PlotNumber As Integer) As Boolean

		'The purpose of the next couple lines is to send back what plot number we need to place
		'the plot and determine which is the axis of interest, either x or y.
		Dim PlotN As frmPlot

		Select Case PlotNumber
			Case 0 : PlotN = mod_Global.Plot0 : Plot0.Mask = "All"
			Case 1 : PlotN = mod_Global.Plot1 : Plot1.Mask = "All"
			Case 2 : PlotN = mod_Global.Plot2 : Plot2.Mask = "All"
			Case 3 : PlotN = mod_Global.Plot3 : Plot3.Mask = "All"
			Case Else : PlotN = mod_Global.Plot0 : Plot0.Mask = "All"
		End Select

		If PlotN.Visible Then

			'this will plot the data in the array internal to the box
			PlotN.XAxis = "hc"
			PlotN.YAxis = garrAreaFunction(2, 0)  'A/Ai(Average). We filled in the GSScore for the header above in mod_Boot
			PlotN.Mask = "All"
			PlotN.Lines = False
			PlotN.Points = True
			' The measured data must go first with clearing on. The fitted curve is then added as
			' a second series and is limited to this series' row count.
			PreparePlotData(PlotNumber, garrAreaFunction, PlotN.XAxis, PlotN.YAxis, True, PlotN.Mask)

			' The fitted curve is drawn only when column 3 carries one of these two headers.
			If (CStr(garrAreaFunction(3, 0)) = "A/Ai(Fitted)") Or (CStr(garrAreaFunction(3, 0)) = "R(Fitted)") Then
				'this will plot the 3-parameter fit to the data, this needs to be a separate call because
				'it has a diffent number of  data points than the first call
				PlotN.XAxis = "hc"
				PlotN.YAxis = garrAreaFunction(3, 0) 'A/Ai(Fitted)2. We filled in the GSScore for the header above in mod_Boot
				PlotN.Lines = True
				PlotN.Points = False
				PreparePlotData(PlotNumber, garrAreaFunction, PlotN.XAxis, PlotN.YAxis, False, PlotN.Mask)
			End If

			'Put the data on the plot; not yet transferrred to the drawing area
			If PlotN.Visible Then PlotN.Plot_Print(True, True, True, True, PlotN.ScreenSurface)

		End If

	End Function

	'Sets the filedata, gets the right set of data and labels correctly
	'Puts data where the x axis is time

	Function PrintFittedData(ByVal PlotNumber As Integer) As Boolean


		'The purpose of the next couple lines is to send back what plot number we need to place
		'the plot and determine which is the axis of interest, either x or y.
		Dim PlotN As frmPlot

		Select Case PlotNumber
			Case 0 : PlotN = mod_Global.Plot0
			Case 1 : PlotN = mod_Global.Plot1
			Case 2 : PlotN = mod_Global.Plot2
			Case 3 : PlotN = mod_Global.Plot3
			Case Else : PlotN = mod_Global.Plot0
		End Select

		If PlotN.Visible Then

			PlotN.XAxis = garrAnalysisData(0, 0)  'we filled "R" or "A/Ai" in the header above
			PlotN.YAxis = garrAnalysisData(1, 0)  'we filled in the sensor name (TAC, BAF, etc) in the header above
			PlotN.Mask = "All"
			PlotN.Lines = False
			PlotN.Points = True
			PreparePlotData(PlotNumber, garrAnalysisData, PlotN.XAxis, PlotN.YAxis, True, PlotN.Mask)  'True clears previous data

			'Make this data a line
			'this will plot the  fit to the data, this needs to be a separate call because
			'it has a diffent number of data points than the first call
			'it also doesn't need to put in the x- and y-axis labels
			PlotN.Lines = True
			PlotN.Points = False
			' The fit uses column 2 as y against the same x column as the measured data.
			PlotN.YAxis = garrAnalysisData(2, 0)  'we filled in the sensor name (TAC, BAF, etc) in the header above
			PreparePlotData(PlotNumber, garrAnalysisData, PlotN.XAxis, PlotN.YAxis, False, PlotN.Mask)

			ShowPlotData(PlotNumber, True, True, True, True)
		End If
	End Function

End Module
