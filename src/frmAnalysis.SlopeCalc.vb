' Gathers value pairs from rows labelled "Loading", "Maximum" or "Max Hold" in every selected test
' data file, then fits a line through them and reports the slope. Before any file is read, the
' list is seeded from row 0 of the current garrReadData, so that row becomes the first point. The
' shared gblProcessCancelled flag marks a fit with too few points and is cleared on exit. The
' function returns True only when the fit ran.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Math
Imports NationalInstruments.DAQmx
Imports NationalInstruments

Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    Function SlopeCalc(ByRef Animate As Boolean, ByRef Verbose As Boolean) As Boolean
        On Error GoTo PROC_ERR
        Dim llIndex, i As Integer
        Dim aryDataPoint() As Single
        Dim rr, slope As Single

        SlopeCalc = False
        gblProcessCancelled = False

        slope = 0

        rr = 0
        ' Points are stored as columns because ReDim Preserve can only grow the last dimension.
        ReDim garrAnalysisData(2, 0)
        garrAnalysisData(0, 0) = garrReadData(6, 0)
        garrAnalysisData(1, 0) = garrReadData(8, 0)
        If lstFiles.Items.Count > 0 Then
            State.NumberOfFilesRead = 0
            For llIndex = 0 To lstFiles.Items.Count - 1
                If lstFiles.GetSelected(llIndex) Then
                    State.TestDataFile = lstFiles.Items(llIndex)
                    ReadTestDataFile(State.TestDataFile, True)
                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1
                    ' The file has already been read and counted before this check, so the file
                    ' that exceeds SoftwareDataLimit is loaded but its points are discarded.
                    If State.NumberOfFilesRead <= State.SoftwareDataLimit Then
                        ShowProgress(0, llIndex, lstFiles.Items.Count, 0, 0, "Slope", "Reading " & State.TestDataFile, "", False)

                        ' Starts at 1, so row 0 of each newly read file is not scanned.
                        For i = 1 To UBound(garrReadData, 2)
                            If garrReadData(0, i) = "Loading" Or garrReadData(0, i) = "Maximum" Or garrReadData(0, i) = "Max Hold" Then
                                ' Val returns 0 for non-numeric text, so pairs where either value
                                ' is blank, non-numeric or zero are skipped.
                                If Val(garrReadData(6, i)) <> 0 And Val(garrReadData(8, i)) <> 0 Then
                                    ReDim Preserve garrAnalysisData(2, UBound(garrAnalysisData, 2) + 1)
                                    garrAnalysisData(0, UBound(garrAnalysisData, 2)) = garrReadData(6, i)
                                    garrAnalysisData(1, UBound(garrAnalysisData, 2)) = garrReadData(8, i)
                                End If
                            End If
                        Next i
                    Else
                        LogActivity("Number of files > allowed restriction", False, False, False, System.Drawing.Color.Red)
                        Exit For
                    End If
                End If
            Next
            ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

            'sort the points according to the low magnification size
            If UBound(garrAnalysisData, 2) <= 1 Then
                ' An upper bound of 1 or less means at most two points, counting the seed pair;
                ' for example, the seed plus one reading gives 1 and cancels the fit.
                If Verbose = True Then DisplayMessage("Insufficient number of data points.", 0, "Attention")
                State.Msg_AbortMessage = State.Msg_AbortMessage & "Insufficient number of data points." & VB.Chr(10) & VB.Chr(13)
                gblProcessCancelled = True
            End If
            If Not gblProcessCancelled Then
                Call ArraySort(garrAnalysisData, 0, True)
                ReDim aryDataPoint(1)
                Call LinearRegression(garrAnalysisData, aryDataPoint, rr, "Low")
                ' The slope is read from element 1 of the array that the regression fills.
                slope = aryDataPoint(1)
            End If
            If Not gblProcessCancelled Then
                'Update labels
                If Test.ScratchSlope = 0 Then
                    Test.ScratchSlope = slope
                    txtScratchSlope.Text = VB6.Format(Test.ScratchSlope, "###0.00000")
                End If

                lblSlopeResult.Text = VB6.Format(slope, "##0.0000") & "um/um"
            End If
            ' Runs even after a cancel.
            If Animate Then
                PrintFittedData(State.PlotCurrent)
                Call ReSetPlotStatus(State.PlotCurrent, "Fitted data")
            End If
            ' After a cancel, the data window shows a slope of 0.
            If frmData.Visible Then
                frmData.txtData.Text = frmData.txtData.Text & "** Slope: " & vbCrLf
                frmData.txtData.Text = frmData.txtData.Text & " " & VB6.Format(slope, "##000.0000") & "um/um" & vbCrLf
                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(rr, "0.0###") & vbCrLf
            End If
            ' False when too few points cancelled the fit, as for an empty list.
            SlopeCalc = Not gblProcessCancelled 'if passes continue processing
        End If 'if list files >0
        ' Cleared so the next operation starts uncancelled; the result above reports a cancel.
        gblProcessCancelled = False
        Exit Function
PROC_ERR:
        ' A return of 5 continues at the next statement; any other value retries the failing
        ' statement.
        If ProcessError(Err.Number, Err.Description, Err.Source, "calculating slope") = 5 Then Resume Next
        Resume
    End Function
End Class
