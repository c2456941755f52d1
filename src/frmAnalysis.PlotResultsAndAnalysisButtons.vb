' Handles the analysis form's plot selection, plotting and analysis buttons. Four option buttons
' pick which of Plot0–Plot3 is current and load its axes into the shared cmbX/cmbY boxes.
' PlotResults writes those boxes back into the current plot, reads each selected file in lstFiles,
' passes its data to PreparePlotData for each chosen plot, draws them with ShowPlotData and
' reports to the data window. Most analysis buttons disable themselves, lstFiles and Select All
' around one ApplyCalculations call and then re-enable them. The area-function buttons load, save
' or build garrAreaFunction, and PlotArea replots it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

''' <summary>
''' Makes plot 0 current when this option gains its check. When the option loses its check, only
''' IsActive is cleared, so PlotResults run with ActiveOnly skips this plot. The handler does
''' nothing while IsInitializing is set, so setting Checked during setup leaves State unchanged.
''' </summary>
Private Sub optPlot0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPlot0.CheckedChanged
    If Not (IsInitializing) Then
        If (optPlot0.Checked = True) Then

            State.PlotCurrent = 0
            Plot0.IsActive = True

            ' IsInitializing is raised around the combo writes so any handler that tests the flag
            ' ignores these text changes. It is lowered straight after, before the check box is
            ' touched.
            IsInitializing = True
            cmbX.Text = Plot0.XAxis
            cmbY.Text = Plot0.YAxis
            IsInitializing = False

            ' Ticks the selected plot's check box if it is clear, so a selected plot is never left
            ' unchecked. Changing Checked raises that box's own CheckedChanged, and IsInitializing
            ' is already False at that point.
            If chkPlot0.Checked = False Then chkPlot0.Checked = True

        Else

            Plot0.IsActive = False
        End If
    End If

End Sub

''' <summary>
''' Same pattern as optPlot0, for plot 1 and PlotCurrent 1.
''' </summary>
Private Sub optPlot1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPlot1.CheckedChanged
    If Not (IsInitializing) Then
        If (optPlot1.Checked = True) Then

            State.PlotCurrent = 1
            Plot1.IsActive = True

            IsInitializing = True
            cmbX.Text = Plot1.XAxis
            cmbY.Text = Plot1.YAxis
            IsInitializing = False

            If (chkPlot1.Checked = False) Then chkPlot1.Checked = True

        Else

            Plot1.IsActive = False

        End If
    End If

End Sub

''' <summary>
''' Same pattern as optPlot0, for plot 2 and PlotCurrent 2.
''' </summary>
Private Sub optPlot2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPlot2.CheckedChanged
    If Not (IsInitializing) Then
        If (optPlot2.Checked = True) Then

            State.PlotCurrent = 2
            Plot2.IsActive = True

            IsInitializing = True
            cmbX.Text = Plot2.XAxis
            cmbY.Text = Plot2.YAxis
            IsInitializing = False

            If (chkPlot2.Checked = False) Then chkPlot2.Checked = True

        Else
            Plot2.IsActive = False
        End If
    End If

End Sub

''' <summary>
''' Same pattern as optPlot0, for plot 3 and PlotCurrent 3.
''' </summary>
Private Sub optPlot3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPlot3.CheckedChanged
    If Not (IsInitializing) Then
        If (optPlot3.Checked = True) Then

            State.PlotCurrent = 3
            Plot3.IsActive = True

            IsInitializing = True
            cmbX.Text = Plot3.XAxis
            cmbY.Text = Plot3.YAxis
            IsInitializing = False

            If (chkPlot3.Checked = False) Then chkPlot3.Checked = True

        Else
            Plot3.IsActive = False
        End If
    End If

End Sub

''' <summary>
''' Re-reads and redraws plots. With ActiveOnly True, only plots whose IsActive is set are
''' processed; with False, every visible plot is. An empty Mask keeps each plot's stored mask.
''' </summary>
Public Function PlotResults(ByVal ActiveOnly As Boolean, ByVal Mask As String, ByVal TypeOfPlot As String) As Boolean

    Dim lngCounter, PlotNum As Integer
    Dim TempMsg As String

    'Define which plot to carry out calculations on
    If State.PlotCurrent = 0 Then
        Plot0.XAxis = cmbX.Text
        Plot0.YAxis = cmbY.Text
        If Mask <> "" Then Plot0.Mask = Mask
    End If
    If State.PlotCurrent = 1 Then
        Plot1.XAxis = cmbX.Text
        Plot1.YAxis = cmbY.Text
        If Mask <> "" Then Plot1.Mask = Mask
    End If
    If State.PlotCurrent = 2 Then
        Plot2.XAxis = cmbX.Text
        Plot2.YAxis = cmbY.Text
        If Mask <> "" Then Plot2.Mask = Mask
    End If
    If State.PlotCurrent = 3 Then
        Plot3.XAxis = cmbX.Text
        Plot3.YAxis = cmbY.Text
        If Mask <> "" Then Plot3.Mask = Mask
    End If

    'Read in all the required data
    PlotNum = 0
    ' Sets the progress range to the full list count, although only selected entries are read.
    Call ShowProgress(0, 0, lstFiles.Items.Count, 0, 0, "Reading...", "Reading...", "", False)
    ' NumberOfFilesRead counts selected files read in this run. It picks the first-file argument
    ' of PreparePlotData, drives the data-limit test and later chooses the report style.
    Call ResetDataFileArray()
    State.NumberOfFilesRead = 0

    For lngCounter = 0 To lstFiles.Items.Count - 1
        If lstFiles.GetSelected(lngCounter) Then
            'Load data in array
            State.TestDataFile = lstFiles.Items(lngCounter)
            Call ReadTestDataFile(State.TestDataFile, True)
            ' The count rises before the limit test, so the file that exceeds SoftwareDataLimit is
            ' still read but not plotted. For example, with a limit of 10 the 11th selected file
            ' makes the count 11; the warning is logged and all later files are skipped.
            State.NumberOfFilesRead = State.NumberOfFilesRead + 1

            'To deal with limited data array size
            If (State.NumberOfFilesRead <= State.SoftwareDataLimit) Then

                Call ShowProgress(0, lngCounter, lstFiles.Items.Count, 0, 0, "", "Reading " & State.TestDataFile, "", False)

                'Plot the file
                If (Plot0.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
                    If (Plot0.Visible) Then
                        ' The fifth argument of PreparePlotData is True only for the first file of
                        ' this run and False for every later file.
                        If (State.NumberOfFilesRead = 1) Then
                            Call PreparePlotData(0, garrReadData, Plot0.XAxis, Plot0.YAxis, True, Plot0.Mask)
                        Else
                            Call PreparePlotData(0, garrReadData, Plot0.XAxis, Plot0.YAxis, False, Plot0.Mask)
                        End If
                        optPlot0.Text = Plot0.Title
                    End If
                End If
                If (Plot1.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
                    If (Plot1.Visible) Then
                        If (State.NumberOfFilesRead = 1) Then
                            Call PreparePlotData(1, garrReadData, Plot1.XAxis, Plot1.YAxis, True, Plot1.Mask)
                        Else
                            Call PreparePlotData(1, garrReadData, Plot1.XAxis, Plot1.YAxis, False, Plot1.Mask)
                        End If
                        optPlot1.Text = Plot1.Title
                    End If
                End If
                If (Plot2.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
                    If (Plot2.Visible) Then
                        If (State.NumberOfFilesRead = 1) Then
                            Call PreparePlotData(2, garrReadData, Plot2.XAxis, Plot2.YAxis, True, Plot2.Mask)
                        Else
                            Call PreparePlotData(2, garrReadData, Plot2.XAxis, Plot2.YAxis, False, Plot2.Mask)
                        End If
                        optPlot2.Text = Plot2.Title
                    End If
                End If
                If (Plot3.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
                    If (Plot3.Visible) Then
                        If (State.NumberOfFilesRead = 1) Then
                            Call PreparePlotData(3, garrReadData, Plot3.XAxis, Plot3.YAxis, True, Plot3.Mask)
                        Else
                            Call PreparePlotData(3, garrReadData, Plot3.XAxis, Plot3.YAxis, False, Plot3.Mask)
                        End If
                        optPlot3.Text = Plot3.Title
                    End If
                End If
            Else 'only a problem if software reading in more curves than array size will hold
                'Give warning and exit loop
                TempMsg = "Number of files > allowed restriction"
                ' The limit warning goes to the activity log in red, and Exit For stops reading
                ' further selected files.
                Call LogActivity(TempMsg, False, False, False, Color.Red)
                Exit For
            End If
        End If
    Next lngCounter

    'Plot the results
    If (Plot0.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
        If (Plot0.Visible) Then Call ShowPlotData(0, True, True, True, True) : optPlot0.Text = Plot0.Title
    End If
    If (Plot1.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
        If (Plot1.Visible) Then Call ShowPlotData(1, True, True, True, True) : optPlot1.Text = Plot1.Title
    End If
    If (Plot2.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
        If (Plot2.Visible) Then Call ShowPlotData(2, True, True, True, True) : optPlot2.Text = Plot2.Title
    End If
    If (Plot3.IsActive And ActiveOnly) Or Not (ActiveOnly) Then
        If (Plot3.Visible) Then Call ShowPlotData(3, True, True, True, True) : optPlot3.Text = Plot3.Title
    End If
    ' Zero arguments clear the progress display once reading and drawing are done.
    Call ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

    'Report in data window:
    If gblProcessCancelled = False Then
        If (frmData.Visible) And (optDetailed.Checked = True) Then
            If (chkInstrumentAdvancedUser.Checked = True) Then
                If (State.NumberOfFilesRead > 0) Then
                    DisplayResults("Advanced", "Overwrite")
                Else
                    DisplayResults("Advanced", "Append")
                End If
            End If

        ElseIf (frmData.Visible) Then

            If State.NumberOfFilesRead > 1 Then
                DisplayResults("Summary", "Overwrite")
            ElseIf (State.NumberOfFilesRead = 1) Then
                DisplayResults("Advanced", "Append")
            Else
                DisplayResults("Summary", "Append")
            End If
        End If
    End If

    'Exit procedure
    Exit Function

End Function

''' <summary>
''' Refreshes the area-function plot. It optionally reloads garrAreaFunction from disk, formats it
''' for PlotType, prints it for the current plot and resets plot status. If PlotType is not "A", it
''' formats again with "U". When the data window is visible, it appends shape details from the first
''' array element.
''' </summary>
Private Sub PlotArea(ByRef PlotType As String)
    On Error GoTo PlotArea_err

    Dim AreaName As String
    Dim HP, AL1, AL2 As Single

    'Check if AreaFunctionFile has been specified - if so read contents
    If Test.AreaFunctionFile <> "" Then
        Call ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, True)

        'Check if function name is correct, if not then update it
        Call CheckAFNVersion()
    End If

    'If plot type is for RESULTS only then read R values from Area
    Call FormatAreaFunctionArray(PlotType)

    'Output area data to screen
    Call PrintAreaData(State.PlotCurrent)

    'Check plots requiring area refreshed
    Call ReSetPlotStatus(State.PlotCurrent, "Area Function")


    'If not already read in data then read for R value
    If (PlotType <> "A") Then
        Call FormatAreaFunctionArray("U")
    End If

    'Extract area information
    If frmData.Visible Then
        ' Fields in element (0,0) are separated by ";": field 2 holds the name, 6 holds HP, the
        ' first ":" part of field 4 holds AL1, and 5 holds AL2. Details are written only for the
        ' four listed names.
        AreaName = ReadRecord(garrAreaFunction(0, 0), 2, ";")
        If AreaName = "BE" Or AreaName = "CU" Or AreaName = "VI" Or AreaName = "C4" Then
            frmData.txtData.Text = frmData.txtData.Text & vbNewLine & AreaName
            HP = Val(ReadRecord(garrAreaFunction(0, 0), 6, ";"))
            AL1 = Val(ReadRecord(ReadRecord(garrAreaFunction(0, 0), 4, ";"), 1, ":"))
            AL2 = Val(ReadRecord(garrAreaFunction(0, 0), 5, ";"))
            ' Values are scaled by 1000 and shown with one decimal, so an AL1 of 0.0452 prints
            ' "45.2 nm". Val turns non-numeric text into 0, which hides the radius and depth
            ' lines; a zero AL2 hides the truncation line.
            If AL1 <> 0 Then
                frmData.txtData.Text = frmData.txtData.Text & vbNewLine & "Normalised Radius: " & VB6.Format(AL1 * 1000, "###0.0 nm")
                frmData.txtData.Text = frmData.txtData.Text & vbNewLine & "Plastic Depth: " & VB6.Format(HP * 1000, "###0.0 nm")
            End If

            If AL2 <> 0 Then frmData.txtData.Text = frmData.txtData.Text & vbNewLine & "Truncation: " & VB6.Format(AL2 * 1000, "###0.0 nm")
            frmData.txtData.Text = frmData.txtData.Text & vbNewLine
            ' Moves the caret to the end and scrolls so the newly added lines are visible.
            frmData.txtData.SelectionStart = Len(frmData.txtData.Text)
            frmData.txtData.ScrollToCaret()
        End If
    End If

    'Exit procedure
    Exit Sub

PlotArea_err:
    ' A ProcessError result of 5 continues at the next statement; any other result re-runs the
    ' failing statement.
    If ProcessError(Err.Number, Err.Description, Err.Source, "plotting area function") = 5 Then Resume Next
    Resume
End Sub


''' <summary>
''' Calibration indenter types run Calibration Analysis and all others run Unload Analysis. The
''' list, Select All and this button stay disabled until ApplyCalculations returns, so the selection
''' cannot change mid-run.
''' </summary>
Private Sub cmdAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnalysis.Click

    'Disable button during processing
    cmdAnalysis.Enabled = False
    cmdSelectAll.Enabled = False
    lstFiles.Enabled = False

    'Perform specified calculation
    Select Case Test.IndenterType

        Case "ForceCal", "DepthCal", "LISA", "Other"
            If Not (ApplyCalculations("Calibration Analysis", "", True)) Then

            End If

        Case Else
            If Not (ApplyCalculations("Unload Analysis", "", True)) Then

            End If

    End Select

    'Enable button at end of processing
    lstFiles.Enabled = True
    cmdSelectAll.Enabled = True
    cmdAnalysis.Enabled = True

End Sub

''' <summary>
''' Also disables cmdAnalysis, so neither analysis nor corrections can start while corrections run.
''' </summary>
Private Sub cmdCorrections_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCorrections.Click

    'Disable all buttons during processing
    cmdAnalysis.Enabled = False
    cmdCorrections.Enabled = False
    lstFiles.Enabled = False
    cmdSelectAll.Enabled = False

    'Perform specified corrections
    If Not (ApplyCalculations("Corrections", "", True)) Then

    End If

    lstFiles.Enabled = True
    cmdSelectAll.Enabled = True
    cmdAnalysis.Enabled = True
    cmdCorrections.Enabled = True

End Sub


''' <summary>
''' Runs the Adjust operation, with the same disable and re-enable pattern around the call.
''' </summary>
Private Sub cmdAdjust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdjust.Click

    cmdAdjust.Enabled = False
    lstFiles.Enabled = False
    cmdSelectAll.Enabled = False

    If Not (ApplyCalculations("Adjust", "", True)) Then

    End If

    lstFiles.Enabled = True
    cmdSelectAll.Enabled = True
    cmdAdjust.Enabled = True

End Sub


''' <summary>
''' Runs Clear Data Array, with the file list locked while it runs.
''' </summary>
Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click

    cmdClear.Enabled = False
    lstFiles.Enabled = False
    cmdSelectAll.Enabled = False

    If Not (ApplyCalculations("Clear Data Array", "", True)) Then

    End If

    lstFiles.Enabled = True
    cmdSelectAll.Enabled = True
    cmdClear.Enabled = True

End Sub

''' <summary>
''' Unlike most buttons here, it passes False as the third ApplyCalculations argument.
''' </summary>
Private Sub cmdAFMAreaSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAFMAreaSet.Click

    cmdAFMAreaSet.Enabled = False
    lstFiles.Enabled = False
    cmdSelectAll.Enabled = False

    If Not (ApplyCalculations("AFMArea", "", False)) Then

    End If

    lstFiles.Enabled = True
    cmdSelectAll.Enabled = True
    cmdAFMAreaSet.Enabled = True

End Sub

''' <summary>
''' Runs the Creep operation, with the same disable and re-enable pattern.
''' </summary>
Private Sub cmdCreepFit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreepFit.Click

    cmdCreepFit.Enabled = False
    lstFiles.Enabled = False
    cmdSelectAll.Enabled = False

    If Not (ApplyCalculations("Creep", "", True)) Then

    End If

    lstFiles.Enabled = True
    cmdSelectAll.Enabled = True
    cmdCreepFit.Enabled = True

End Sub

''' <summary>
''' Runs Comment with False as the third argument and calls ApplyCalculations without testing its
''' result.
''' </summary>
Private Sub cmdSetComment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetComment.Click

    cmdSetComment.Enabled = False
    lstFiles.Enabled = False
    cmdSelectAll.Enabled = False

    Call ApplyCalculations("Comment", "", False)

    lstFiles.Enabled = True
    cmdSelectAll.Enabled = True
    cmdSetComment.Enabled = True
End Sub

''' <summary>
''' Lets the user pick an .afn file. The dialog starts at the current file's relative folder when
''' that file exists, otherwise at the current directory. On a choice, it loads the array, runs the
''' version and type checks, and replots when any plot has PlotType "AF".
''' </summary>
Private Sub cmdBrowseAreaFunctionFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseAreaFunctionFile.Click
    Dim InitialFilePath, NewFilePath As String

    cmdBrowseAreaFunctionFile.Enabled = False

    If (Test.AreaFunctionFile <> "") And My.Computer.FileSystem.FileExists(Test.AreaFunctionFile) Then
        InitialFilePath = GetRelativePath(Test.AreaFunctionFile, My.Computer.FileSystem.CurrentDirectory)
    Else
        InitialFilePath = My.Computer.FileSystem.CurrentDirectory
    End If

    NewFilePath = OpenDiskFile("Area function file (*.afn)|*.afn", My.Computer.FileSystem.GetName(Test.AreaFunctionFile), InitialFilePath, True, True)

    If (NewFilePath <> "") Then
        ' The stored path is the folder returned by GetRelativePath, taken against the current
        ' directory, followed by the file name.
        Test.AreaFunctionFile = GetRelativePath(NewFilePath, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(NewFilePath)
        ' The caption is shortened by FormatCaption with a limit of 40.
        txtAreaFunctionFile.Text = FormatCaption("", Test.AreaFunctionFile, 40)

        'Read in the data file for use in later analyses
        Call ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, True)

        'Check if function name is correct, if not then update it
        Call CheckAFNVersion()
        Call CheckAFNType()

        'If plot has been chosen then alter axis
        If Plot0.PlotType = "AF" Or Plot1.PlotType = "AF" Or Plot2.PlotType = "AF" Or Plot3.PlotType = "AF" Then

            ' chkR picks "R" or "A"; the two tests cannot both pass.
            If Not (chkR.Checked) Then
                Call PlotArea("A")
            End If
            If (chkR.Checked) Then
                Call PlotArea("R")
            End If
        End If
    End If

    cmdBrowseAreaFunctionFile.Enabled = True

End Sub

''' <summary>
''' Writes garrAreaFunction to a user-chosen .afn file. If the dialog returns no path, the stored
''' name and caption are cleared.
''' </summary>
Private Sub cmdSaveAreaFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveAreaFile.Click
    Dim NewFilePath As String

    cmdSaveAreaFile.Enabled = False

    If (txtAreaFunctionFile.Text = "") Then
        ' With no file shown, the default name is the test parameter file's base name plus ".AFN".
        Test.AreaFunctionFile = GetBaseName(State.TestParameterFile, ".") & ".AFN"
    End If

    NewFilePath = SaveDiskFile("Area function file (*.afn)|*.afn", GetFileName(Test.AreaFunctionFile), False, True)

    If (NewFilePath <> "") Then
        Test.AreaFunctionFile = GetRelativePath(NewFilePath, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(NewFilePath)
        txtAreaFunctionFile.Text = FormatCaption("", Test.AreaFunctionFile, 40)

        'Write area function file to disk
        Call SaveArray2ToFile(garrAreaFunction, Test.AreaFunctionFile, False)

        ' Ticks area correction only after a successful save.
        chkAreaCorrection.Checked = True
    Else
        'Reset name
        Test.AreaFunctionFile = ""
        txtAreaFunctionFile.Text = ""
    End If

    cmdSaveAreaFile.Enabled = True

End Sub

''' <summary>
''' Builds a new area function from specimen properties and the option settings. On success, the
''' file name is cleared and the area is replotted; on failure, the error is logged.
''' </summary>
Private Sub cmdAreaCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAreaCreate.Click

    cmdAreaCreate.Enabled = False

    ' Message buffers are cleared first, so the log holds only errors from this attempt.
    State.Msg_ErrorsNoted = ""
    State.Msg_AbortMessage = ""
    State.Msg_ResultsMessage = ""
    lstFiles.Enabled = False

    'Store user defined values for this test analysis
    Test.SpecimenElasticModulus = Val(txtESpecimen.Text)
    Test.SpecimenPoissonsRatio = Val(txtnuSpecimen.Text)
    Test.SpecimenHardness = Val(txtHSpecimen.Text)

    If Me.CreateAreaFile(optModulus.Checked, optHardness.Checked, chkMartens.Checked, True) Then

        'Reset name since this is no longer the calibrate AFN file
        Test.AreaFunctionFile = ""
        txtAreaFunctionFile.Text = ""

        'Replot area file
        If Not (chkR.Checked) Then
            Call PlotArea("A")
        End If
        If (chkR.Checked) Then
            Call PlotArea("R")
        End If

    Else
        State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in creating area file." & vbNewLine
        Call LogActivity(State.Msg_ErrorsNoted, False, False, False, State.LogTextColour)
    End If

    lstFiles.Enabled = True
    cmdAreaCreate.Enabled = True

End Sub

End Class
