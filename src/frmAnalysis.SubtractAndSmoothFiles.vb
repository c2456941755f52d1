Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies a prescan baseline to the other selected files. Column 8 of each record gets the
    ''' baseline value added when ProcessMode is "Add" and subtracted for any other value. Each
    ''' adjusted file is written back under its own name, with no header.
    ''' </summary>
    Public Function SubtractDataFiles(ByRef Verbose As Boolean, ByVal ProcessMode As String) As Boolean
        Dim FileNo As Integer
        Dim SubtractFileNo As Integer
        Dim DataRec As Integer
        Dim RecParameters As String
        Dim ParameterNo As Integer
        Dim SampleNo As Integer
        Dim StartOfSoloProcessing As Integer
        Dim FinishOfSoloProcessing As Integer
        Dim SumLoadingX As Single
        Dim SumLoadingY As Single
        Dim AverageLoading As Single
        Dim ToFreeText As String
        Dim UnloadingX As Single
        Dim AverageLoadingX As Single
        Dim SumAverageX As Single
        Dim AverageUnloadY As Single
        Dim TestParameters As Single
        Dim TestCounter As Integer
        Dim LoadingXStart As Integer
        Dim NumberOfSamples As Integer
        Dim NumberOfDataRecords As Integer
        Dim garrTemp(,) As Object
        Dim TempFileName As String
        Dim iTemp As Integer
        Dim RC As Single
        Dim FileCount As Integer
        Dim TempString As String
        Dim msg As String
        Dim TrapString As String
        Dim SampleCount As Integer
        Dim BlankFlag As Boolean = False
        Dim RecCount As Integer
        Dim TempArray As Object
        Dim TempBool As Boolean
        Dim TestNo As Single
        Dim Y As Single
        Dim X As Single
        Dim Z As Single

        'set flags and temp variables

        'set cancelled flag to false
        gblProcessCancelled = False
        'set loading variables to zeros
        AverageLoading = 0
        SumLoadingX = 0
        SumLoadingY = 0
        'set loading x to empty string
        ToFreeText = ""
        'set test parameters to zero
        TestParameters = 0
        'set test counter
        TestCounter = 0
        'start count at zero
        State.Msg_ErrorsNoted = ""
        ' Cleared so that messages from an earlier run are not logged again for this one.
        State.Msg_AbortMessage = ""
        State.Msg_ResultsMessage = ""

        'redim temp array
        ReDim garrTemp(30, UBound(garrReadData, 2))
        'get a count of test conditions and test points. Multiplied together these give us total files necessary for comparions.
        TestCounter = CountTestDataFile(State.TestParameterFile, TestParameters)
        'if we have files then comparer we go
        If lstFiles.Items.Count > 0 Then
            'initialise files read
            State.NumberOfFilesRead = 0

            ' Only selected entries are read. The first selected file whose header field 13 begins
            ' with "Prescan" becomes the baseline held in garrTemp.
            For FileNo = 0 To lstFiles.Items.Count - 1
                If lstFiles.GetSelected(FileNo) Then
                    'picks up file name saved in State.TestFile selected
                    State.TestDataFile = lstFiles.Items(FileNo)
                    If State.NumberOfFilesRead = 0 Then
                        'read current column properties
                        ReDim garrReadData(30, UBound(garrTemp, 2))
                    End If
                    'read the data file, adds preloading data and excludes loading/unloading curves
                    'no header in file
                    ReadArray2FromFile(garrTemp, State.TestDataFile, True)
                    ' Prescan check
                    If Mid(ReadRecord(garrTemp(0, 0), 13, ";"), 1, 7) = "Prescan" Then
                        ' Every selected file is visited again, including the baseline itself, and
                        ' each is then tested against the prescan check below.
                        For SubtractFileNo = 0 To lstFiles.Items.Count - 1
                            If lstFiles.GetSelected(SubtractFileNo) Then
                                'picks up file name saved in State.TestFile selected
                                State.TestDataFile = lstFiles.Items(SubtractFileNo)
                                'read current column properties
                                ReDim garrReadData(30, UBound(garrTemp, 2))
                                'no header in file
                                'read the data file, adds preloading data and excludes loading/unloading curves

                                ShowProgress(0, SubtractFileNo, lstFiles.Items.Count, 0, 0, "Subtract", "Reading " & State.TestDataFile, "", False)
                                ReadTestDataFile(State.TestDataFile, True)

                                ' Prescan check
                                If Mid(ReadRecord(garrReadData(0, 0), 13, ";"), 1, 7) = "Prescan" Then

                                Else

                                    ' Only files that pass the prescan check are counted, so the
                                    ' count reported at the end excludes the baseline.
                                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1
                                    'for each data record
                                    'is this a prescan file? If so add this to pplus minus and exclude loadingyunloading curve
                                    'If it's not a prescan file and i's pplus minus then average them

                                    For DataRec = 0 To UBound(garrReadData, 2)
                                        ' Limits the pass to the shorter of the two files. Records
                                        ' past the end of the baseline keep their values.
                                        If DataRec <= UBound(garrTemp, 2) And DataRec <= UBound(garrReadData, 2) Then

                                            'does garrReadData hold pre/post data for multiple data readings
                                            If garrReadData(0, DataRec) <> garrTemp(0, DataRec) And DataRec > 0 Then
                                                ' SampleCount is not reset between files, so
                                                ' mismatched record labels add up across the whole
                                                ' selection. Every counted file is checked against
                                                ' the baseline; the header record is not compared.
                                                SampleCount = SampleCount + 1
                                                If SampleCount > 5 Then
                                                    If Verbose = True Then DisplayMessage("Files are not the same format. " & vbNewLine & "Loading sequences are different.", vbOKOnly, "Attention")
                                                    State.Msg_AbortMessage = "Warning, incompatible loading sequence. Line " & DataRec + 1
                                                    LogActivity(State.Msg_AbortMessage, False, True, False, Color.Red)
                                                    ' Leaves the record loop, and the file loop below,
                                                    ' so the warning is given once and nothing more is
                                                    ' adjusted or written.
                                                    gblProcessCancelled = True
                                                    Exit For
                                                Else
                                                End If
                                            End If

                                            ' A nonzero index counts as True, so record 0, the
                                            ' header, is never adjusted.
                                            If DataRec Then
                                                If ProcessMode = "Add" Then
                                                    ' Example: a reading of 12.5 with a baseline of 2.0
                                                    ' gives 14.5 in Add mode and 10.5 otherwise.
                                                    garrReadData(8, DataRec) = garrReadData(8, DataRec) + garrTemp(8, DataRec)
                                                Else
                                                    garrReadData(8, DataRec) = garrReadData(8, DataRec) - garrTemp(8, DataRec)
                                                End If

                                            End If

                                        End If

                                    Next 'record in file
                                    ' Overwrites the file that was just read. Once any file
                                    ' cancels, it is not saved and no later file is read.
                                    If Not gblProcessCancelled Then
                                        'Add point to final data file
                                        'no header in file after subtraction
                                        SaveArray2ToFile(garrReadData, State.TestDataFile, False)
                                    Else
                                        Exit For
                                    End If
                                End If
                            End If
                        Next SubtractFileNo
                        ' Only the first selected prescan file acts as the baseline. Leaving here
                        ' skips the no-prescan check below.
                        Exit For
                    End If

                    ' Reached on the last entry only if that entry is selected. Because the loop
                    ' exits once a baseline has been handled, getting here means no selected file
                    ' was a prescan.
                    If FileNo = lstFiles.Items.Count - 1 Then
                        If Verbose = True Then DisplayMessage("No prescan data file found.", vbOKOnly, "Attention")
                        State.Msg_AbortMessage = "Prescan data file not included in file selection."
                        LogActivity(State.Msg_AbortMessage, False, True, False, Color.Red)
                        gblProcessCancelled = True
                    End If

                End If
            Next FileNo

            ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

            'record as no progress append to start file
            'is process has been canceled or if we have less than 1 file read

            If gblProcessCancelled Then

                TrapString = "**Subtraction function aborted for following reasons: "
                LogActivity(TrapString, False, True, False, Color.Red)
                LogActivity(State.Msg_AbortMessage, False, True, False, State.LogTextColour)
                If Verbose = True Then DisplayMessage("Analysis aborted.", vbOKOnly, "Attention")
            Else

                ' Shown even when Verbose is False.
                DisplayMessage(CStr(State.NumberOfFilesRead) & " files analysed.", vbOKOnly, "Subtract")

            End If

            If State.Msg_ErrorsNoted <> "" Then
                TrapString = "**Errors Noted:"
                LogActivity(TrapString, False, True, True, Color.Red)
                LogActivity(State.Msg_ErrorsNoted, False, True, False, Color.Red)
                If Verbose = True Then

                Else

                End If
            ElseIf Not gblProcessCancelled Then
                ' A cancelled run returns False, as one with noted errors does.
                SubtractDataFiles = True
            End If

            ' The flag is shared, so it is cleared to stop this run's cancel from carrying over.
            gblProcessCancelled = False


        Else
            ' Reached only when the list has no entries at all, not when nothing is selected.
            If Verbose = True Then DisplayMessage("More than one selection required" & vbNewLine & "to calculate average.", vbOKOnly, "Attention")
        End If


        Exit Function

HandleErr:
        RC = ProcessError(Err.Number, Err.Description, Err.Source, "subtracting files")

        ' Ignore resumes at the statement after the failing one. Any other answer retries the
        ' failing statement.
        If RC = vbIgnore Then
            Resume Next
        Else
            Resume
        End If

        Exit Function
    End Function

    ''' <summary>
    ''' Merges the records of all selected files into one array and sorts it. Columns 7 and 8 are
    ''' filled with a 3-point moving average of columns 2 and 3. The result is saved as a new
    ''' numbered file with a header.
    ''' </summary>
    Public Function SmoothDataFiles(ByRef Verbose As Boolean) As Boolean
        Dim FileNo As Integer
        Dim ParameterNo As Integer
        Dim DataRec As Integer
        Dim RecParameters As String
        Dim SampleNo As Integer
        Dim DataRecCount As Integer
        Dim StartOfSoloProcessing As Integer
        Dim FinishOfSoloProcessing As Integer
        Dim SumLoadingX As Single
        Dim SumLoadingY As Single
        Dim AverageLoading As Single
        Dim ToFreeText As String
        Dim UnloadingX As Single
        Dim AverageLoadingX As Single
        Dim SumAverageX As Single
        Dim AverageUnloadY As Single
        Dim TestParameters As Single
        Dim TestCounter As Integer
        Dim LoadingXStart As Integer
        Dim NumberOfSamples As Integer
        Dim NumberOfDataRecords As Integer
        Dim TempFileName As String
        Dim RC As Single
        Dim FileCount As Integer
        Dim TempString As String
        Dim msg As String
        Dim TrapString As String
        Dim BlankFlag As Boolean = False
        Dim RecCount As Integer
        Dim TempArray As Object
        Dim TempBool As Boolean
        Dim TestNo As Integer
        Dim Y As Integer
        Dim X As Integer
        Dim Z As Single
        Dim SmoothingPts As Integer
        Dim sumValue As Integer
        Dim sumBefore As Single
        Dim sumAfter As Single
        Dim garrTemp(,) As Object
        Dim maxX As Single = 0

        Dim minY As Single = 999
        Dim smoothMax As Single
        Dim smoothMin As Single

        'reset cancelled flag
        gblProcessCancelled = False
        'set loading variables to zeros
        AverageLoading = 0
        SumLoadingX = 0
        SumLoadingY = 0
        'set loading x to empty string
        ToFreeText = ""
        'set test parameters to zero
        TestParameters = 0
        'set test counter
        TestCounter = 0
        'start count at zero
        State.Msg_ErrorsNoted = ""
        State.Msg_AbortMessage = ""
        State.Msg_ResultsMessage = ""
        smoothMax = 0
        smoothMin = 0
        'redim temp arrays
        ReDim garrTemp(30, 0)
        ' Row 0 is kept for the header, and records are appended after it.
        ReDim garrReadData(30, 0)
        'get a count of test conditions and test points. Multiplied together these give us total files necessary for comparions.
        TestCounter = CountTestDataFile(State.TestParameterFile, TestParameters)
        'if we have files then comparer we go
        If lstFiles.Items.Count > 0 Then
            'initialise files read
            State.NumberOfFilesRead = 0

            For FileNo = 0 To lstFiles.Items.Count - 1
                If lstFiles.GetSelected(FileNo) Then
                    'picks up file name saved in State.TestFile selected
                    State.TestDataFile = lstFiles.Items(FileNo)
                    'no header in file
                    ReadArray2FromFile(garrTemp, State.TestDataFile, True)

                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1
                    ' The file is counted before the check, so the file that crosses the limit is
                    ' read but not merged. With a limit of 10, ten files are merged. The files
                    ' merged before it are still smoothed and saved.
                    If State.NumberOfFilesRead > State.SoftwareDataLimit Then
                        LogActivity("Number of files > allowed restriction", False, False, False, Color.Red)
                        Exit For
                    End If
                    ShowProgress(0, FileNo, lstFiles.Items.Count, 0, 0, "Smooth", "Reading " & State.TestDataFile, "", False)

                    For DataRec = 0 To UBound(garrTemp, 2)
                        If DataRec = 0 Then
                            garrTemp(0, 0) = WriteRecord(garrTemp(0, 0), "Smooth", 13, ";")
                            ' With no dimension given, UBound returns the first bound, 30, so all
                            ' header fields are copied. Each selected file overwrites the header,
                            ' so the last one wins.
                            For TestNo = 0 To UBound(garrReadData)
                                garrReadData(TestNo, 0) = garrTemp(TestNo, 0)
                            Next
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 3, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 4, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 5, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 6, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 7, ";")
                            ' Field 9 gets the current date and time in the form
                            ' dd/mm/yy:hh:mm:ss.
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), VB6.Format(Today, "dd/mm/yy") & ":" & VB6.Format(TimeOfDay, "hh:mm:ss"), 9, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "False", 10, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 11, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 14, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 15, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 16, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 17, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), " ", 18, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 19, ";")
                            If gblProcessCancelled Then Exit For


                        Else
                            ' ReDim Preserve can only grow the last dimension, which is why
                            ' records are stored as columns.
                            ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)
                            ' Only one "Maximum" row may survive the merge. Each one is relabelled
                            ' "Loading" while the row holding the highest column 2 value is
                            ' remembered.
                            If garrTemp(0, DataRec) = "Maximum" Then
                                If garrTemp(2, DataRec) > maxX Then
                                    maxX = garrTemp(2, DataRec)
                                    smoothMax = UBound(garrReadData, 2)
                                End If
                                garrTemp(0, DataRec) = "Loading"
                            End If
                            ' The same applies to "IC" with the lowest column 2 value. Because
                            ' minY starts at 999, values of 999 or above are never recorded.
                            If garrTemp(0, DataRec) = "IC" Then
                                If garrTemp(2, DataRec) < minY Then
                                    minY = garrTemp(2, DataRec)
                                    smoothMin = UBound(garrReadData, 2)
                                End If
                                garrTemp(0, DataRec) = "Loading"
                            End If
                            garrReadData(0, UBound(garrReadData, 2)) = garrTemp(0, DataRec)
                            garrReadData(1, UBound(garrReadData, 2)) = garrTemp(1, DataRec)
                            garrReadData(2, UBound(garrReadData, 2)) = garrTemp(2, DataRec)
                            garrReadData(3, UBound(garrReadData, 2)) = garrTemp(3, DataRec)
                            garrReadData(7, UBound(garrReadData, 2)) = garrTemp(7, DataRec)
                            garrReadData(8, UBound(garrReadData, 2)) = garrTemp(8, DataRec)
                            garrReadData(5, UBound(garrReadData, 2)) = garrTemp(5, DataRec)
                            garrReadData(6, UBound(garrReadData, 2)) = garrTemp(6, DataRec)
                            garrReadData(9, UBound(garrReadData, 2)) = garrTemp(9, DataRec)
                            garrReadData(15, UBound(garrReadData, 2)) = garrTemp(15, DataRec)
                            garrReadData(16, UBound(garrReadData, 2)) = garrTemp(16, DataRec)
                        End If


                    Next 'record in file
                End If

            Next FileNo

            ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
            If Not gblProcessCancelled And State.NumberOfFilesRead > 0 Then
                ' These indices point into the unsorted array, so the labels must be restored
                ' before sorting. Zero means none was found, since row 0 is the header.
                If smoothMax > 0 Then garrReadData(0, smoothMax) = "Maximum"
                If smoothMin > 0 Then garrReadData(0, smoothMin) = "IC"
                ShowMessage("Sorting data please wait...", "Smooth")
                ' Sorting comes first so the moving average runs over neighbouring rows in sorted
                ' order.
                ArraySort(garrReadData, 3, True)
                ShowMessage("Smoothing data please wait...", "Smooth")
                'set smoothing constant to 3
                '(because we assume it is initially anyway!)
                SmoothingPts = 3
                ' With 3 points the half-width is 1, so X runs from 2 to the last row minus 1. The
                ' header, row 1 and the last row keep their copied columns 7 and 8.
                For X = ((SmoothingPts - 1) / 2 + 1) To UBound(garrReadData, 2) - ((SmoothingPts - 1) / 2)
                    ' Overwrites the values copied from the source files at these columns.
                    garrReadData(7, X) = 0
                    garrReadData(8, X) = 0
                    sumValue = 0
                    For Y = X - ((SmoothingPts - 1) / 2) To X + ((SmoothingPts - 1) / 2)
                        If Y > UBound(garrReadData, 2) Then
                            Exit For
                        End If
                        garrReadData(7, X) = garrReadData(7, X) + garrReadData(2, Y)
                        garrReadData(8, X) = garrReadData(8, X) + garrReadData(3, Y)
                        sumValue = sumValue + 1
                    Next
                    ' Example: column 2 values of 4, 5 and 9 around row X give 6 in column 7.
                    garrReadData(7, X) = garrReadData(7, X) / sumValue
                    garrReadData(8, X) = garrReadData(8, X) / sumValue
                Next
                ShowMessage("", "")
            End If
            If Not gblProcessCancelled Then

                'define the filename and write the array to disk
                If TestCounter >= 0 And TestCounter <= 999 Then
                    State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & "." & VB6.Format(TestParameters + 1, "000")
                    ' Header field 2 records the name of the output file.
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), State.TestDataFile, 2, ";")
                    SaveArray2ToFile(garrReadData, State.TestDataFile, True)
                    SmoothDataFiles = True
                Else
                    State.Msg_AbortMessage = State.Msg_AbortMessage & "File limit exceeded." & vbNewLine
                    gblProcessCancelled = True
                    SmoothDataFiles = False
                End If
            End If

            'record as no progress append to start file
            'is process has been canceled or if we have less than 1 file read

            If gblProcessCancelled Then

                TrapString = "**Smooth function aborted for following reasons: "
                LogActivity(TrapString, False, True, False, Color.Red)
                LogActivity(State.Msg_AbortMessage, False, True, False, State.LogTextColour)
                If Verbose = True Then DisplayMessage("Analysis aborted.", vbOKOnly, "Attention")
            End If

            If State.Msg_ErrorsNoted <> "" Then
                TrapString = "**Errors Noted:"
                LogActivity(TrapString, False, True, True, Color.Red)
                LogActivity(State.Msg_ErrorsNoted, False, True, False, Color.Red)
                If Verbose = True Then

                Else

                End If
            ElseIf Not gblProcessCancelled Then
                SmoothDataFiles = True
            End If

            gblProcessCancelled = False

        Else
            ' Reached only when the list has no entries at all.
            If Verbose = True Then DisplayMessage("More than one selection required" & vbNewLine & "to smooth.", vbOKOnly, "Attention")
        End If


        Exit Function

HandleErr:
        RC = ProcessError(Err.Number, Err.Description, Err.Source, " smoothing files")

        ' Ignore resumes at the statement after the failing one. Any other answer retries the
        ' failing statement.
        If RC = vbIgnore Then
            Resume Next
        Else
            Resume
        End If

        Exit Function
    End Function
End Class
