' Converts selected instrument exports into numbered test data files, writes a rescaled copy of
' one processed test file, and fits a compliance value from selected files, all within the
' analysis form. Each routine walks the selected entries of lstFiles, stops once
' State.SoftwareDataLimit files have been read, and reports progress through ShowProgress. Data
' passes through the shared garrReadData array, which has 31 fields per point, with point 0
' holding the header record. ConvertDataFiles writes the Loading and Maximum labels that
' CreateCorrectedDataFile and CfCalc look for. All three clear gblProcessCancelled and the State
' message fields at the start and send runtime errors to ProcessError.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the first selected file within the file limit into garrReadData, keeping only fields
    ''' 0–3, 5–9, 15, 16 and 26 of each point. It then rescales displacement and saves the result
    ''' under the next numbered name after the parameter file's base. Returns True once the file is
    ''' saved and no cancellation occurred; Verbose only controls the abort message box.
    ''' </summary>
    Function CreateCorrectedDataFile(ByRef Verbose As Boolean) As Boolean

'Save corrected test files with "~" prefix
        Dim DataStep As Single
        Dim MaxPreviousDisplacement As Single
        Dim MaxPreviousLoad As Single
        Dim PreviousDisplacement As Single
        Dim CorrectionDisplacement As Single
        Dim CorrectionLoad As Single

        Dim CalibrationC As Single
        Dim CalibrationN As Single
        Dim CalibrationDisp As Single
        Dim CalibrationLoad As Single

        Dim RowCount As Integer
        Dim i As Integer, j As Integer, k As Integer

        Dim FileNumber As Integer
        Dim inpLineBuffer As String
        Dim LastLineWasLoad As Boolean
        Dim tcf As Single
        Dim FirstLoad As Single
        Dim PreviousLoad As Single
        Dim CorrectionLoadGivenDisplacement As Single

        On Error GoTo ErrorHandler

        CreateCorrectedDataFile = False

'Initialise variables
        CalibrationLoad = 0
        CalibrationC = 0
        gblProcessCancelled = False
        CorrectionDisplacement = 0
        CorrectionLoad = 0
        PreviousLoad = 0
        PreviousDisplacement = 0
        inpLineBuffer = ""
        LastLineWasLoad = False
        FirstLoad = 0
        FileNumber = 0
        State.Msg_ErrorsNoted = ""
        State.Msg_AbortMessage = ""
        State.Msg_ResultsMessage = ""

        DataStep = 0
        PreviousLoad = 0

        ' garrReadData starts with only record 0 and grows by one point per copied row, so its
        ' upper bound equals the number of points copied.
        Dim arrWorkingArray(30, 0) As Object
        ReDim garrReadData(30, 0)
        ' FileNumber is checked against 0–999 before saving, matching the three-digit extension,
        ' and DataStep supplies the number used in the output name.
        FileNumber = CountTestDataFile(State.TestParameterFile, DataStep)

        If lstFiles.Items.Count > 0 Then     'Process all files?
            State.NumberOfFilesRead = 0
            For i = 0 To lstFiles.Items.Count - 1 ' look for file to
                If lstFiles.GetSelected(i) = True Then ' correct
                    State.TestDataFile = lstFiles.Items(i)
                    Call ReadArray2FromFile(arrWorkingArray, State.TestDataFile, True)
                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                    ' SoftwareDataLimit is converted to a number; once the count of selected files
                    ' read exceeds it, a warning is logged and the loop stops without copying that
                    ' file.
                    If State.NumberOfFilesRead <= CSng(State.SoftwareDataLimit) Then
                        Call ShowProgress(0, i, lstFiles.Items.Count, 0, 0, "Create corrected", "Reading " & (State.TestDataFile), "")
                        For j = 0 To UBound(arrWorkingArray, 2)

                            If j = 0 Then
                                ' Only field 0 of the header record goes through WriteRecord, with
                                ' the "Create corrected" tag and index 13; the other header fields
                                ' are copied as they are.
                                garrReadData(0, 0) = WriteRecord(arrWorkingArray(0, 0), "Create corrected", 13, ";")

                                For k = 1 To UBound(garrReadData, 1)
                                    garrReadData(k, 0) = arrWorkingArray(k, 0)
                                Next

                                ' The cancellation flag is checked only while copying record 0, so
                                ' setting it stops the copy before any data points are added.
                                If gblProcessCancelled = True Then Exit For

                            Else

                                ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)

                                ' Each Maximum row overwrites this pair, so the last Maximum in
                                ' the file sets the scaling used below: its field 8 goes to
                                ' MaxPreviousLoad and its field 26 to MaxPreviousDisplacement.
                                If arrWorkingArray(0, j) = "Maximum" Then                ' Retrieve orientation change information
                                    MaxPreviousLoad = arrWorkingArray(8, j)
                                    MaxPreviousDisplacement = arrWorkingArray(26, j)

                                End If

                                ' Fields not copied here (4, 10–14, 17–25 and 27–30) are left
                                ' empty in the new point.
                                garrReadData(0, UBound(garrReadData, 2)) = arrWorkingArray(0, j)
                                garrReadData(1, UBound(garrReadData, 2)) = arrWorkingArray(1, j)
                                garrReadData(2, UBound(garrReadData, 2)) = arrWorkingArray(2, j)

                                garrReadData(3, UBound(garrReadData, 2)) = arrWorkingArray(3, j)
                                garrReadData(7, UBound(garrReadData, 2)) = arrWorkingArray(7, j)
                                garrReadData(8, UBound(garrReadData, 2)) = arrWorkingArray(8, j)

                                garrReadData(5, UBound(garrReadData, 2)) = arrWorkingArray(5, j)
                                garrReadData(6, UBound(garrReadData, 2)) = arrWorkingArray(6, j)
                                garrReadData(9, UBound(garrReadData, 2)) = arrWorkingArray(9, j)
                                garrReadData(15, UBound(garrReadData, 2)) = arrWorkingArray(15, j)
                                garrReadData(16, UBound(garrReadData, 2)) = arrWorkingArray(16, j)
                                garrReadData(26, UBound(garrReadData, 2)) = arrWorkingArray(26, j)

                            End If

                        Next

                        ' Leaving the loop after the first qualifying file means each call copies
                        ' at most one selected file.
                        Exit For

                    Else

                        Call LogActivity("Number of files > allowed restriction", False, False, False, Color.Red)
                        Exit For

                    End If

                End If

            Next

            Call ShowProgress()

            If gblProcessCancelled = False And State.NumberOfFilesRead > 0 Then

                ' Record 0 is skipped. A nonzero field 26 replaces field 8 outright. Otherwise
                ' fields 3 and 8 are multiplied by MaxPreviousDisplacement / MaxPreviousLoad: a
                ' Maximum row with field 8 of 4 and field 26 of 2 gives a factor of 0.5, so a
                ' value of 10 becomes 5.
                For j = 1 To UBound(garrReadData, 2) ' Now process garrReadData
                    'Replace discontinuous displacement with the value in column 27.
                    If Val(garrReadData(26, j)) <> 0 Then
                        garrReadData(8, j) = garrReadData(26, j)
                    Else
                        If MaxPreviousDisplacement <> 0 Then   'MaxPreviousDisplacement = 0 means that the file has not gone through the orientation change process
                            garrReadData(3, j) = garrReadData(3, j) * MaxPreviousDisplacement / MaxPreviousLoad
                            garrReadData(8, j) = garrReadData(8, j) * MaxPreviousDisplacement / MaxPreviousLoad
                        End If
                    End If
                Next

                Call ShowMessage("", "")

                If Not gblProcessCancelled Then

                    If FileNumber >= 0 And FileNumber <= 999 Then

                        ' The name is the GetBaseName result plus DataStep + 1 formatted to three
                        ' digits, so a DataStep of 4 gives the extension .005.
                        State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & "." & VB6.Format(CSng(DataStep + 1), "000")
                        ' The header record is passed through WriteRecord with the new file name
                        ' and index 2 before the whole array is saved.
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), State.TestDataFile, 2, ";")
                        Call SaveArray2ToFile(garrReadData, State.TestDataFile, True)
                        CreateCorrectedDataFile = True

                    Else    'Too many files, abort processing

                        State.Msg_AbortMessage = State.Msg_AbortMessage & "File limit exceeded." & vbNewLine
                        gblProcessCancelled = True
                        CreateCorrectedDataFile = False

                    End If

                End If

                ' Abort reasons gathered in Msg_AbortMessage are logged after the red heading; the
                ' message box is shown only when Verbose is set.
                If gblProcessCancelled Then
                    Call LogActivity("**Correction function aborted for following reasons: ", False, True, False, Color.Red)
                    Call LogActivity(State.Msg_AbortMessage, False, True, False, State.LogTextColour)
                    If Verbose Then
                        Call DisplayMessage("Analysis aborted.", 0, "Attention")
                    End If
                End If

                If State.Msg_ErrorsNoted <> "" Then
                    Call LogActivity("**Errors Noted:", False, True, True, Color.Red)
                    Call LogActivity(State.Msg_ErrorsNoted, False, True, False, Color.Red)
                    If Verbose Then

                    End If
                ElseIf Not gblProcessCancelled Then
                    CreateCorrectedDataFile = True'OK
                End If
                ' Cleared so later operations start uncancelled; the result assigned above already
                ' reflects any abort.
                gblProcessCancelled = False
            End If

        Else

            Call DisplayMessage("No files selected.", 0, "Attention")

        End If

        Exit Function

ErrorHandler:
        Dim procName As String
        procName = " correcting files"
        Dim ErrorResponse As Single
        ' Retry re-executes the failing statement and Ignore resumes after it. Any other response
        ' falls through to End Function with the result as last assigned, which is False until the
        ' save succeeds.
        ErrorResponse = ProcessError(Err.Number, Err.Description, Err.Source, procName)
        If ErrorResponse = vbRetry Then
            Resume
        ElseIf ErrorResponse = vbIgnore Then
            Resume Next
        End If

    End Function

    ''' <summary>
    ''' Reads each selected comma-separated export, skipping its first line, and keeps rows whose
    ''' first two fields are numeric as load and depth. Each point is labelled by comparing its load
    ''' with the running maximum, and each file is saved as the next numbered test data file.
    ''' Returns True whenever the list has items and no error abandons the routine; empty files and
    ''' the file limit only add text to Msg_AbortMessage.
    ''' </summary>
    Function ConvertDataFiles(ByRef Verbose As Boolean) As Boolean

        On Error GoTo ErrorHandler

        Dim inpLine As String
        Dim InputFileRecord As StreamReader
        Dim IndentCount As Integer
        Dim i As Integer
        Dim hld_Displacement As String
        Dim hld_Load As String

        Dim DataStep As Integer
        Dim FileNumber As Integer

        ConvertDataFiles = False
        gblProcessCancelled = False

        DataStep = 0
        FileNumber = 0
        State.Msg_ErrorsNoted = ""
        State.Msg_AbortMessage = ""
        State.Msg_ResultsMessage = ""

        FileNumber = CountTestDataFile(State.TestParameterFile, DataStep)


        If lstFiles.Items.Count > 0 Then
            State.NumberOfFilesRead = 0

            For i = 0 To lstFiles.Items.Count - 1
                If lstFiles.GetSelected(i) = True Then

                    State.TestDataFile = lstFiles.Items(i)
                    InputFileRecord = My.Computer.FileSystem.OpenTextFileReader(State.TestDataFile)
                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                    If State.NumberOfFilesRead <= CSng(State.SoftwareDataLimit) Then
                        Call ShowProgress(0, i, lstFiles.Items.Count, 0, 0, "Convert", "Converting " & (State.TestDataFile), "")

                        Call ResetDataFileArray()

                        ' Process file
                        IndentCount = 0
                        ' The maximum and present values restart at zero for each file, so a first
                        ' data line with zero load still counts as rising.
                        ForceSensor.ValueMaximum = 0
                        DepthSensor.ValueMaximum = 0
                        DepthSensor.ValuePresent = 0
                        ForceSensor.ValuePresent = 0

                        Do While Not InputFileRecord.EndOfStream

                            ' IndentCount counts every line read, including the header and skipped
                            ' non-numeric lines, and is stored in field 1 as the point's line
                            ' number in the source.
                            IndentCount = IndentCount + 1
                            inpLine = InputFileRecord.ReadLine()

                            If IndentCount > 1 Then 'Omit header

                                hld_Load = ReadRecord(inpLine, 1, ",")
                                hld_Displacement = ReadRecord(inpLine, 2, ",")

                                ' Rows where either field is not numeric, such as blank or
                                ' trailing text lines, add no point.
                                If IsNumeric(hld_Load) And IsNumeric(hld_Displacement) Then

                                    ForceSensor.ValuePresent = ReadRecord(inpLine, 1, ",")
                                    DepthSensor.ValuePresent = ReadRecord(inpLine, 2, ",")
                                    ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)

                                    'If a greater load has not been reached previously then assume that its unloading
                                    If ForceSensor.ValuePresent >= ForceSensor.ValueMaximum Then
                                        ' Loads at or above the running maximum are labelled
                                        ' Loading, or IC on the first data line; the first drop
                                        ' below it relabels the previous point from Loading to
                                        ' Maximum. For example, loads 0, 5, 8, 6, 3 become IC,
                                        ' Loading, Maximum, Unloading, Unloading, and a later load
                                        ' back at 8 or above is labelled Loading again.
                                        ForceSensor.ValueMaximum = ForceSensor.ValuePresent
                                        If IndentCount = 2 Then
                                            garrReadData(0, UBound(garrReadData, 2)) = "IC"
                                        Else
                                            garrReadData(0, UBound(garrReadData, 2)) = "Loading"
                                        End If

                                    End If
                                    If ForceSensor.ValuePresent < ForceSensor.ValueMaximum Then
                                        If garrReadData(0, UBound(garrReadData, 2) - 1) = "Loading" Then
                                            garrReadData(0, UBound(garrReadData, 2) - 1) = "Maximum"
                                        End If

                                        garrReadData(0, UBound(garrReadData, 2)) = "Unloading"

                                    End If
                                    ' Load and depth go into both fields 2/3 and 7/8;
                                    ' CreateCorrectedDataFile later rescales only fields 3 and 8
                                    ' and leaves 2 and 7 as read.
                                    garrReadData(1, UBound(garrReadData, 2)) = IndentCount
                                    garrReadData(2, UBound(garrReadData, 2)) = ForceSensor.ValuePresent
                                    garrReadData(3, UBound(garrReadData, 2)) = DepthSensor.ValuePresent
                                    garrReadData(7, UBound(garrReadData, 2)) = ForceSensor.ValuePresent
                                    garrReadData(8, UBound(garrReadData, 2)) = DepthSensor.ValuePresent

                                End If

                            Else 'IF first line then header so skip
                            End If

                        Loop

                        InputFileRecord.Close()

                        If FileNumber >= 0 And FileNumber <= 999 Then

                            ' An upper bound above zero means at least one point was added after
                            ' record 0.
                            If UBound(garrReadData, 2) > 0 Then

                                ' DataStep advances only when a file is saved, so consecutive
                                ' saved files get consecutive extensions such as .001 and .002.
                                DataStep = DataStep + 1
                                State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & "." & VB6.Format(DataStep, "000")
                                garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), State.TestDataFile, 2, ";")
                                Call SaveArray2ToFile(garrReadData, State.TestDataFile, False)

                            Else

                                State.Msg_AbortMessage = State.Msg_AbortMessage & "No valid data in file." & vbNewLine

                            End If

                        Else    'Too many files, abort processing
                            State.Msg_AbortMessage = State.Msg_AbortMessage & "File limit exceeded." & vbNewLine
                            ' Leaving the loop here stops conversion of every remaining selected
                            ' file, not just this one.
                            Exit For
                        End If
                    Else
                        Call LogActivity("Number of files > allowed restriction", False, False, False, Color.Red)
                        Exit For

                    End If

                End If

            Next
            gblProcessCancelled = False
            InputFileRecord = Nothing
            ' The result is True even if some files only produced abort messages, because those
            ' are not treated as errors.
            ConvertDataFiles = True 'Return True if function has been performed

        Else    'lstFiles.Items.Count = 0

        End If

        Call ShowProgress()

        Exit Function

ErrorHandler:
        Dim procName As String
        procName = "converting files"
        Dim ErrorResponse As Single
        ' Retry re-executes the failing statement and Ignore resumes after it; otherwise the
        ' function ends with the result still False.
        ErrorResponse = ProcessError(Err.Number, Err.Description, Err.Source, procName)
        If ErrorResponse = vbRetry Then
            Resume
        ElseIf ErrorResponse = vbIgnore Then
            Resume Next
        End If

    End Function

    ''' <summary>
    ''' Collects, from every selected file within the limit, the reciprocals of fields 10 and 12 for
    ''' Loading and Maximum points into garrAnalysisData. It then sorts them, optionally drops
    ''' trailing points, fits them with LinearRegression and shows the first coefficient as the
    ''' compliance. Returns True only when the list has items and the fit was not cancelled.
    ''' </summary>
    Function CfCalc(ByRef NumberToMiss As Integer, ByRef Animate As Boolean, ByRef Verbose As Boolean) As Boolean
        On Error GoTo ErrorHandler

        Dim ComplianceFSquared As Single
        Dim z(1) As Single
        Dim rSquared As Single
        Dim j As Integer, k As Integer, m As Integer, i As Integer
        Dim mp As String

        CfCalc = False
        gblProcessCancelled = False

        ComplianceFSquared = 0
        ReDim garrAnalysisData(2, 0)
        ' The labels for record 0 are taken from whatever garrReadData holds before any file is
        ' read in this call.
        garrAnalysisData(0, 0) = garrReadData(10, 0) ' Displacement_sq
        garrAnalysisData(1, 0) = garrReadData(12, 0) ' Displacement_quad

        If lstFiles.Items.Count > 0 Then        'List>0

            State.NumberOfFilesRead = 0

            For j = 0 To lstFiles.Items.Count - 1       'All files
                If lstFiles.GetSelected(j) = True Then      'If file is selected then

                    State.TestDataFile = lstFiles.Items(j)
                    ' Points accumulate in garrAnalysisData across all selected files, unlike
                    ' CreateCorrectedDataFile, which stops after one file.
                    Call ReadTestDataFile(State.TestDataFile, True)
                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                    If State.NumberOfFilesRead <= CSng(State.SoftwareDataLimit) Then
                        Call ShowProgress(0, j, lstFiles.Items.Count, 0, 0, "Compliance", "Reading " & (State.TestDataFile), "")

                        For k = 1 To UBound(garrReadData, 2)

                            If garrReadData(0, k) = "Loading" Or garrReadData(0, k) = "Maximum" Then
                                ' Points with a zero field 10 or 12 are skipped so the reciprocals
                                ' below are always defined.
                                If Val(garrReadData(10, k)) <> 0 And Val(garrReadData(12, k)) <> 0 Then

                                    ReDim Preserve garrAnalysisData(2, UBound(garrAnalysisData, 2) + 1)

                                    ' For example, field 10 of 4 and field 12 of 16 give the pair
                                    ' 0.25 and 0.0625.
                                    garrAnalysisData(0, UBound(garrAnalysisData, 2)) = 1 / garrReadData(10, k)
                                    garrAnalysisData(1, UBound(garrAnalysisData, 2)) = 1 / garrReadData(12, k)

                                End If
                            End If
                        Next
                    Else
                        Call LogActivity("Number of files > allowed restriction", False, False, False, Color.Red)
                        Exit For

                    End If

                End If

            Next

            Call ShowProgress()
            ' Record 0 holds only labels, so an upper bound of 1 means a single collected point,
            ' which is treated as too few to fit.
            If UBound(garrAnalysisData, 2) <= 1 Then ''Check if any data points
                If Verbose Then
                    Call DisplayMessage("Insufficient number of data points.", 0, "Attention")
                End If
                State.Msg_AbortMessage = State.Msg_AbortMessage & "Insufficient number of data points." & vbLf & vbCr
                gblProcessCancelled = True
            End If

            If Not gblProcessCancelled Then 'Not yet cancelled?

                Call ArraySort(garrAnalysisData, 0, True) 'Sort w.r.t. first column (reversed)

                If Val(txtCFDel.Text) > 0 Then 'Eliminate required number Cf values
                    ' ReDim Preserve keeps the lowest indices, so the last txtCFDel points in
                    ' sorted order are dropped; with 20 points and 3 to delete, points 1–17
                    ' remain.
                    ReDim Preserve garrAnalysisData(2, (UBound(garrAnalysisData, 2) - Val(txtCFDel.Text)))
                End If

                ReDim z(1)
                mp = "Low"
                Call LinearRegression(garrAnalysisData, z, rSquared, mp)
                ' Only z(0) of the fit is kept as the compliance; rSquared is reported only
                ' through frmData.
                ComplianceFSquared = z(0)

            End If
            'Cf= Displacement_/Force^2: Displacement_sq= 1/Cf*F^2
            'Corrected Displacement_: Displacement_=Coefficient*Cf*Force^2: Coefficien=1
            If Not gblProcessCancelled Then
                ' The "0.00E+000" format shows 0.0001234 as 1.23E-004, followed by the unit text.
                lblCf.Text = VB6.Format(ComplianceFSquared, "0.00E+000") & "um/mN"
            End If

            If Animate Then 'Display latest graph
                Call PrintFittedData(State.PlotCurrent)
                Call ReSetPlotStatus(State.PlotCurrent, "Fitted data")
            End If

            If frmData.Visible Then
                frmData.txtData.Text = frmData.txtData.Text & "** Compliance: " & vbNewLine
                frmData.txtData.Text = frmData.txtData.Text & " " & VB6.Format(ComplianceFSquared, "0.00E+000") & "um/mN" & vbNewLine
                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(rSquared, "0.0###") & vbNewLine
            End If

            ' An insufficient-data abort reaches here with the flag set, so the result is False
            ' even though no error occurred.
            CfCalc = Not gblProcessCancelled 'Return True if function performed

        End If  '(list>0)

        ' Reset on every normal exit, including after an insufficient-data abort, which the
        ' result above reports.
        gblProcessCancelled = False 'reset
        Exit Function

ErrorHandler:
        Dim procName As String
        procName = "calculating compliance"
        Dim ErrorResponse As Single
        ' Retry re-executes the failing statement and Ignore resumes after it; any other response
        ' ends the function returning False.
        ErrorResponse = ProcessError(Err.Number, Err.Description, Err.Source, procName)
        If ErrorResponse = vbRetry Then
            Resume
        ElseIf ErrorResponse = vbIgnore Then
            Resume Next
        End If
    End Function

End Class
