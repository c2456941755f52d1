#Region "frmAnalysis - Top Form"

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Friend Class frmAnalysis
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region "Top.frm - for Analysis Coding"

#Region "frmAnalysis - AreaFunction Frame"

    Private Sub cmdAreaFit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAreaFit.Click

        'This subroutine will read the area file selected in the file list
        ' Version 2.10 (IBIS-2 4/2007) - fit area function
        Dim intCount, intListFiles, intLoop As Integer
        Dim blnR As Boolean
        Dim sngR As Single

        Dim strErrorMessage As String

        On Error GoTo ErrorHandler

        ' Disabled while fitting so a second click cannot start another fit on the same arrays.
        cmdAreaFit.Enabled = False

        ' Cleared so that only errors from this run decide whether the plot is shown or the errors
        ' are logged.
        State.Msg_ErrorsNoted = ""
        State.Msg_AbortMessage = ""
        State.Msg_ResultsMessage = ""

        ' In AFN mode each selected file is fitted and written back over itself, and only when the
        ' fit succeeds.
        If State.SoftwareFileMode = "AFN" Then
            intListFiles = lstFiles.Items.Count
            For intCount = 0 To intListFiles - 1
                If (lstFiles.GetSelected(intCount)) Then

                    Test.AreaFunctionFile = lstFiles.Items.Item(intCount)

                    'Read area function array from file
                    ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, True)
                    'Check version and update if required
                    CheckAFNVersion()

                    'if a file has been selected, fit area to data
                    If FitAreaFunction(cmbAreaFit.Text, True) Then
                        'save array to file
                        SaveArray2ToFile(garrAreaFunction, Test.AreaFunctionFile, False)
                    End If
                End If
            Next
        Else

            'read area function file in garrAreaFunction
            If Not Test.AreaFunctionFile = "" Then
                'read area function into array
                ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, True)
                'Check version and update if required
                CheckAFNVersion()
            End If

            ' With no area file named, the fit runs on whatever garrAreaFunction already holds.
            blnR = FitAreaFunction(cmbAreaFit.Text, True)
            If blnR = False Then
                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in fitting area function." & vbNewLine
            End If

        End If

        ' The file name is cleared only after an error-free run, so after an error the same file
        ' is still named for the next attempt.
        If State.Msg_ErrorsNoted = "" Then
            'clear the filename once it has been updated
            txtAreaFunctionFile.Text = ""
            Test.AreaFunctionFile = ""

            'display updated A vs hc values and cubic fit
            If Not (chkR.Checked) Then
                PlotArea("A")
            End If

            If chkR.Checked Then
                PlotArea("R")
            End If
        Else
            LogActivity(State.Msg_ErrorsNoted, False, False, False, State.LogTextColour)
        End If

        cmdAreaFit.Enabled = True
        gblProcessCancelled = False
        Exit Sub

ErrorHandler:
        sngR = ProcessError(Err.Number, Err.Description, Err.Source, "fitting area function")
        ' A return of 5 from ProcessError skips the failing statement. Any other value runs the
        ' same statement again.
        If sngR = 5 Then
            Resume Next
        Else
            Resume
        End If

    End Sub

    ''' <summary>
    ''' If no plot window is visible, Plot 0 is shown and made current so the area plot has
    ''' somewhere to draw.
    ''' </summary>
    Private Sub cmdAreaFunction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAreaFunction.Click
        'if not plot showing, then show Plot 0
        If Not (Plot0.Visible Or Plot1.Visible Or Plot2.Visible Or Plot3.Visible) Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If

        'Plot hc vs A data or Area vs R data
        If Not chkR.Checked Then
            PlotArea("A")
        End If

        If chkR.Checked Then
            PlotArea("R")
        End If
    End Sub

    Private Sub AreaFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAreaFilePrint.Click
        'saves the results from the AreaFunctionFile Analysis Card to a file for printing
        PrintResults("Overwrite", "AreaFunction")

        ' PrintResults has just overwritten State.TestTempFile, and that same file is printed or
        ' reported.
        If chkPrinter.Checked = True Then
            'send file to printer
            PrintDiskFile(State.TestTempFile)
            DisplayMessage("Report file sent to printer. " & vbNewLine & State.TestTempFile, 0, "Report")
        Else
            DisplayMessage("Report saved as file: " & State.TestTempFile, 0, "Report")
        End If
    End Sub

#End Region

#Region "frmAnalysis - Compliance Frame"
    Private Sub cmdCf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCf.Click
        Dim blnRead, blnSave As Boolean
        Dim intDel As Integer

        cmdCf.Enabled = False
        ' Val gives 0 for non-numeric text. The Double is then rounded to Integer, so "3.7"
        ' becomes 4.
        intDel = Val(txtCFDel.Text)
        blnRead = False
        blnSave = True
        If CfCalc(intDel, blnRead, blnSave) Then
        Else
            ' The abort message is only accumulated here; this handler neither shows nor logs it.
            State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error in compliance calculation."
        End If
        cmdCf.Enabled = True
    End Sub
#End Region

#Region "frmAnalysis - Maths Frame"


    Private Sub cmdMaths_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMaths.Click
        'this sub carries out a range of mathematical calculations on selected files

        Dim blnR As Boolean
        Dim strTempString, strSourceString As String
        Dim intReply As Integer

        Dim strErrorMessage As String
        Dim sngR As Single

        On Error GoTo ErrorHandler

        cmdMaths.Enabled = False
        ' The file list is locked so the selection cannot change while the chosen files are
        ' processed.
        lstFiles.Enabled = False

        State.Msg_ErrorsNoted = ""

        'carry out Maths calculations
        If optAverage.Checked = True Then
            'lets average the selected data files
            strTempString = "Create an average of selected data files." & vbNewLine & "Press OK to continue or Cancel."
            intReply = DisplayMessage(strTempString, 1, "Average")
            ' A reply of 1 is vbOK, the same test written as vbOK in the blocks below.
            If intReply = 1 Then
                'create average data file
                blnR = CalculateAverage(True)
                If blnR = True Then
                    lstFiles.Refresh()
                Else
                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in calculating average file." & vbNewLine
                End If
            End If
        End If

        If optConvert.Checked Then
            'Convert .csv data files into IBIS+ ht vs time data files
            strTempString = "Create IBIS data files from CSV files." & vbNewLine & "Press OK to continue or Cancel."
            intReply = DisplayMessage(strTempString, 1, "Convert")
            If intReply = 1 Then
                'Convert using standard data file
                blnR = ConvertDataFiles(True)
                If blnR = True Then
                    lstFiles.Refresh()
                Else
                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in converting files." & vbNewLine
                End If
            End If
        End If

        ' Add and Subtract share one option; chkAddProfile chooses which is applied.
        If optSubtract.Checked = True Then
            'Subtract files or add files

            If chkAddProfile.Checked = True Then
                'add prescan ht to height in selected files
                strSourceString = "Add prescan ht to ht in selected files" & vbNewLine & "Press OK to continue or Cancel."
                intReply = DisplayMessage(strSourceString, 1, "Subtract")
                If intReply = vbOK Then
                    blnR = SubtractDataFiles(True, "Add")
                    If blnR = True Then
                    Else
                        State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in adding files." & vbNewLine
                    End If
                End If
            Else
                'Subtract prescan ht from height in selected files
                strSourceString = "Subtract prescan ht from ht in selected files" & vbNewLine & "Press OK to continue or Cancel."
                intReply = DisplayMessage(strSourceString, 1, "Subtract")
                If intReply = vbOK Then
                    blnR = SubtractDataFiles(True, "Subtract")
                    If blnR = True Then
                    Else
                        State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in subtracting files." & vbNewLine
                    End If
                End If
            End If

        End If

        If optSmooth.Checked = True Then
            'Smooth a data file datafile
            strSourceString = "Smooth selected files into a new data file" & vbNewLine & "Press OK to continue or Cancel."
            intReply = DisplayMessage(strSourceString, 1, "Smooth")
            If intReply = vbOK Then
                'Smooth active data file()
                blnR = SmoothDataFiles(True)
                If blnR = True Then
                    lstFiles.Refresh()
                Else
                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in smooth." & vbNewLine
                End If
            End If
        End If


        ' Only the four pyramidal indenter types can be back-calculated. Any other type does
        ' nothing here and adds no message.
        If optReCalcTipRadius.Checked Then
            'recalculate tip radius
            'NB conversion from hardness to C requires area in idt CSV files and so
            ' effectively Sqrt(hc) vs area data is stored in these files as hc/C and area/C^2
            ' this section backcalculates C from the stored area and then forms sqrt(hc) vs Area data
            If Test.IndenterType = "Berkovich" Or Test.IndenterType = "Cube" Or Test.IndenterType = "Vickers" Or Test.IndenterType = "Cube45" Then
                'Backcalculate tip radius and recalculate area function
                blnR = RecalcTipRadius(True, True)
                If blnR = True Then
                Else
                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in recalculation." & vbNewLine
                End If
            Else
                'no re-calculation possible
            End If

        End If

        ' Script creation runs without a confirmation prompt, and its result is not checked.
        If optCreateScript.Checked Then
            'create a script file
            CreateScriptFromDataFile()
        End If


        If optCreateCorrected.Checked Then
            'Create a corrected Ph data file()
            strSourceString = "Create a corrected Ph data file" & vbNewLine & "Press OK to continue or Cancel."
            intReply = DisplayMessage(strSourceString, 1, "Create")
            If intReply = vbOK Then
                blnR = CreateCorrectedDataFile(True)
                If blnR = True Then
                    lstFiles.Refresh()
                Else
                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Error in create corrected." & vbNewLine
                End If
            End If
        End If

        ' The plots are redrawn even when every prompt was cancelled.
        PlotResults(False, "", "")
        'Update Advanced file update
        If frmData.Visible Then DisplayResults("Summary", "Overwrite")

        cmdMaths.Enabled = True
        lstFiles.Enabled = True

        ' Msg_ErrorsNoted is cleared at the start of this handler, so only this run's messages
        ' are logged.
        If State.Msg_ErrorsNoted <> "" Then
            LogActivity(State.Msg_ErrorsNoted, False, False, False, State.LogTextColour)
        End If

        Exit Sub

ErrorHandler:
        sngR = ProcessError(Err.Number, Err.Description, Err.Source, "Maths")
        If sngR = 5 Then
            Resume Next
        Else
            Resume
        End If


    End Sub

#End Region
    Private Sub cmdSlopeCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSlopeCalc.Click
        Dim blnReturn As Boolean

        cmdSlopeCalc.Enabled = False
        ' The animate box is passed through so the slope fit can be drawn as it runs.
        blnReturn = SlopeCalc(chkSlopeAnimate.Checked, True)
        If blnReturn = True Then
        Else
            State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error in slope calculation."
        End If
        cmdSlopeCalc.Enabled = True
    End Sub
#End Region

#Region "Top.frm - for ApplyRoutines"
    ''' <summary>
    ''' Applies AnalysisAction to FileToAnalyse, or to every selected file in lstFiles when
    ''' FileToAnalyse is blank. Each file that was read is written back to disk after the action.
    ''' Returns False for an empty list or when any abort message was collected.
    ''' </summary>
    Public Function ApplyCalculations(ByRef AnalysisAction As String, ByRef FileToAnalyse As String, ByRef Verbose As Boolean) As Boolean
        Dim strFileToAnalyse, strFileInArray2, strMessage As String
        Dim strTempFile, strSaveMsg As String

        Dim i, intNumberOfFilesToAnalyse As Integer
        Dim n As Integer
        Dim bytComment As Byte
        Dim sngHC, sngE, sngHCMax As Single
        Dim sngR As Single

        On Error GoTo ErrorHandler

        ApplyCalculations = False
        strTempFile = ""
        intNumberOfFilesToAnalyse = 1

        'this routine controls all calculations including all data analysis applied
        ' to the files listed in the file box
        If Len(Trim(FileToAnalyse)) = 0 Then
            'if FileToAnalyse string variable is empty then analyse all files in FileListBox
            intNumberOfFilesToAnalyse = lstFiles.Items.Count
        Else
            'if FileToAnalyse is filled, analyse one file specifed
            intNumberOfFilesToAnalyse = 1
        End If

        ' An empty list returns False before any state or message is reset.
        If intNumberOfFilesToAnalyse = 0 Then
            If Verbose Then DisplayMessage("No data files selected.", 0, "Attention")
            ' The cancel flag is reset on every exit path so the next run does not start out
            ' cancelled.
            gblProcessCancelled = False
            Exit Function
        End If

        'Clear arrays etc
        Call InitialiseVariables()

        gblProcessCancelled = False

        State.Msg_AbortMessage = ""
        State.Msg_ErrorsNoted = ""
        State.Msg_ResultsMessage = ""

        strMessage = ""
        n = 0 'file position
        i = 0 'loop count

        ' The area function is read once, before the loop, so every file in the batch uses the
        ' same one. If no file is named or it cannot be read, area correction is switched off in
        ' Test and on the form, and stays off for later runs.
        If AnalysisAction = "Unload Analysis" Then
            If Test.Analysis_AonAiEnable And Test.AreaFunctionFile <> "" Then
                'read area function array from file
                If ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, False) Then
                    'Check version and update if required - Version 2.02
                    CheckAFNVersion()
                Else
                    'set value Warning for no area function file for area correction to be applied
                    State.Msg_ErrorsNoted = "Area file not found." & vbNewLine
                    Test.Analysis_AonAiEnable = False
                    chkAreaCorrection.Checked = False
                End If
            Else
                'disable area correction
                Test.Analysis_AonAiEnable = False
                chkAreaCorrection.Checked = False
            End If
        End If

        State.NumberOfFilesRead = 0
        ' The loop counter is 1-based while list indices are 0-based, hence i - 1 below. When a
        ' single file is named, the loop runs once.
        For i = 1 To intNumberOfFilesToAnalyse
            If Verbose Then ShowProgress(0, i, intNumberOfFilesToAnalyse, 0, 0, "", AnalysisAction & " " & strMessage, "", False)

            If Trim(FileToAnalyse) = "" Then
                'analyse all selected files in the file listbox
                If lstFiles.GetSelected(i - 1) = True Then
                    State.TestDataFile = lstFiles.Items.Item(i - 1)
                    ' Read the data file array
                    ReadTestDataFile(State.TestDataFile, True)
                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1
                    ' The count is raised before the check, so with a limit of 10 the eleventh
                    ' selected file is read, then TestDataFile is cleared so that file is neither
                    ' analysed nor saved and the loop stops.
                    If State.NumberOfFilesRead > State.SoftwareDataLimit Then
                        State.TestDataFile = ""
                        LogActivity("Number of files > allowed restriction", False, False, False, Color.Red)
                        Exit For
                    End If
                Else
                    ' Unselected items leave TestDataFile blank, which makes the per-file block
                    ' below skip them.
                    State.TestDataFile = ""
                End If
            Else
                'analyse file listed in frmMain.txtTestResultFileName.text
                State.TestDataFile = FileToAnalyse
                ' Read the data file array
                ReadTestDataFile(State.TestDataFile, True)
            End If

            'check datafile has been read correctly
            If Not (State.TestDataFile = "") Then
                'check that the file is not already normalised
                'It is possible that garrDataArray contains normalised data from a script file run
                ' So if file does not match with the file read into garrReadData, then refresh it

                strFileToAnalyse = garrReadData(0, 0)
                ' Field 2 of the semicolon-separated header record is kept as a label for the
                ' error messages of this file.
                n = 2
                strMessage = ReadRecord(strFileToAnalyse, n, ";")

                'need to initialise variables for each file so if adding, depends on last file read into array
                If State.NumberOfFilesRead > 1 Then
                    'clear the data arrays read previously
                    ClearData()
                End If

                Select Case AnalysisAction

                    Case "Corrections"
                        ' i is the position in the list, not the count of selected files, so
                        ' unselected items before this one still advance it.
                        If AnalyseCorrections(Me.chkhiAnimate.Checked, i, Me.chkInstrumentAutoAnalyse.Checked, Verbose) Then
                            'analyse data file
                        Else
                            State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error correcting data: " & strMessage
                        End If

                    Case "Calibration Analysis"
                        'clear data array
                        If ClearDataArray("All") Then
                            If AnalyseCal() Then
                                'analyse data file
                            Else
                                State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error analysing data: " & strMessage
                            End If
                        Else
                            State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error clearing data. "
                        End If

                    Case "Unload Analysis"
                        'clear data array
                        If ClearDataArray("Results") Then
                            If AnalyseUnload(chkCalcAnimate.Checked, Me.chkInstrumentAutoAnalyse.Checked, Verbose) Then
                                'analyse data file
                            Else
                                State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error analysing data: " & strMessage
                            End If
                        Else
                            State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error clearing data."
                        End If

                    Case "Creep"
                        ' Creep is only analysed when the test had a hold at maximum load.
                        ' Otherwise nothing is changed, though the file is still saved.
                        If Not Test.AcquisitionHoldAtMaximum = 0 Then
                            If CreepCalc("Max Hold", Me.cmbCreepModel.Text, chkCrAnimate.Checked, Verbose) Then
                                txtE1.Text = Test.CreepE1
                                txtE2.Text = Test.CreepE2
                                txtViscosity.Text = Test.CreepViscosity1
                                txtViscosity2.Text = Test.CreepViscosity2
                            Else
                                State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error in creep analysis."
                            End If
                        Else
                            If Verbose Then DisplayMessage("Creep at Max Load has been disabled.", 0, "Error")
                        End If

                        'Calibration routines
                    Case "Clear Data Array"
                        If ClearDataArray("All") Then
                        Else
                            State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error in clearing data."
                        End If

                    Case "Comment"
                        ' The header record is separated by semicolons, so a comment containing
                        ' one would shift later fields. When the comment is rejected, the
                        ' unchanged record is still saved below.
                        If InStr(txtFileComment.Text, ",") > 0 _
                            Or InStr(txtFileComment.Text, ";") > 0 Then
                            'comma or semicolon not allowed as separators used in file
                            DisplayMessage("Invalid character in comment.", 0, "Error")
                        Else
                            'write the descriptive test comment into data array - visible in summary results
                            ' data file version 1 does not have a comment field...only last test has version 1
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), txtFileComment.Text, 13, ";")
                        End If

                    Case "Adjust"
                        Dim sngForceCal, sngDepthCal, sngScratchCal As Single

                        ' Val returns 0 for blank or non-numeric text, so an empty box passes a
                        ' calibration of 0.
                        sngForceCal = Val(txtForceCalA.Text)
                        sngDepthCal = Val(txtDepthCal.Text)
                        sngScratchCal = Val(txtScratchCal.Text)
                        If AdjustCalibration(sngForceCal, sngDepthCal, sngScratchCal, chkForceRangeB.Checked, chkDepthRangeB.Checked, chkScratchRangeB.Checked) Then
                            'adjust load calibration and force ranges
                        Else
                            State.Msg_AbortMessage = State.Msg_AbortMessage & vbNewLine & "Error in adjusting calibration."
                        End If


                    Case "AFMArea"
                        ' The AFM area text is stored as typed, in field 15 of the header record.
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), txtAFMArea.Text, 15, ";")

                End Select

                'write data array to file
                SaveArray2ToFile(garrReadData, State.TestDataFile, False)

                ' Remembers the last file actually processed, so State.TestDataFile ends up naming
                ' it rather than the blank left by any unselected items after it.
                strTempFile = State.TestDataFile
            End If
        Next

        ' remove commas if populated arrays or a data file has been loaded
        State.TestDataFile = strTempFile
        ' And binds tighter than Or, so this replots when more than one file was read, or for
        ' Clear Data Array, or when exactly one file was read with none of the three animate boxes
        ' ticked.
        If State.NumberOfFilesRead > 1 _
            Or AnalysisAction = "Clear Data Array" _
            Or State.NumberOfFilesRead = 1 _
            And chkhiAnimate.Checked = False _
            And chkCalcAnimate.Checked = False _
            And chkCrAnimate.Checked = False Then
            PlotResults(False, "", "")
        End If

        If frmData.Visible Then
            If AnalysisAction = "Corrections" Then
                ' Corrections append their results text to the data window. Other actions redraw a
                ' summary for a batch, or append the advanced results for a single file.
                frmData.txtData.Text = frmData.txtData.Text & State.Msg_ResultsMessage
                'scroll text window to last entry
                frmData.txtData.SelectionStart = Len(frmData.txtData.Text)
                'scroll to show last line in textbox window
                frmData.txtData.ScrollToCaret()
            Else
                If State.NumberOfFilesRead > 1 Then
                    'Update Advanced file update
                    DisplayResults("Summary", "Overwrite")
                Else
                    DisplayResults("Advanced", "Append")
                End If
            End If
        End If

        'Update combo boxes if autoanalysis=true
        If chkInstrumentAutoAnalyse.Checked Then
            cmbhiRegression.Text = Test.Analysis_hiMethod
            txthiNum.Text = Test.Analysis_hiPoints
            txthpNum.Text = Test.Analysis_UnloadPercent
            cmbhpRegression.Text = Test.Analysis_UnloadMethod
            'if pane1 = Power Law then display additional options
            If cmbhpRegression.Text = "Power" And Setup.InstrumentAdvancedUser = True Then
                'only show regression options if advanced user installed
                fraPowerFitOptions.Visible = True
            Else
                fraPowerFitOptions.Visible = False
            End If
        End If

        ReSetPlotStatus(State.PlotCurrent, "")
        ApplyCalculations = True

        If Verbose Then ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

        'mark any errors noted
        If State.Msg_AbortMessage <> "" Then
            State.Msg_AbortMessage = State.Msg_AbortMessage.Trim(Chr(13), Chr(10))
            LogActivity("**Problems Encountered: " & AnalysisAction, False, True, False, Color.Red)
            LogActivity(State.Msg_AbortMessage, False, True, False, Color.Red)
            If Verbose Then
            End If

            ' Only abort messages make the function return False. Errors noted are logged but
            ' still count as success.
            ApplyCalculations = False
        End If

        'mark any errors noted
        If State.Msg_ErrorsNoted <> "" Then
            State.Msg_ErrorsNoted = Mid(State.Msg_ErrorsNoted, 1, Len(State.Msg_ErrorsNoted) - 2)
            LogActivity("**Errors noted: " & AnalysisAction, False, True, False, Color.Red)
            LogActivity(State.Msg_ErrorsNoted, False, True, False, Color.Red)
            If Verbose Then
            End If
        Else
            LogActivity(AnalysisAction & " completed.", False, True, False, State.LogTextColour)
        End If

        ' Test parameters are saved on every pass through here, whether or not problems were
        ' logged.
        SaveTestParameters(State.TestParameterFile, False)

        gblProcessCancelled = False
        Exit Function

ErrorHandler:
        sngR = ProcessError(Err.Number, Err.Description, Err.Source, AnalysisAction)
        If sngR = 5 Then
            Resume Next
        Else
            Resume
        End If
    End Function

#End Region

End Class
#End Region
