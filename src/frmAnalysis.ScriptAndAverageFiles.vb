' Two routines on the analysis form work from the files selected in lstFiles and the shared array
' garrReadData, indexed as (column, row). CreateScriptFromDataFile reads each selected file and,
' once the user confirms, writes a comma-separated .scp file beside it whose load values are
' divided by that file's maximum load. CalculateAverage reads each selected file into a local
' array, adds chosen columns row by row into garrReadData, divides by the number of files read and
' saves the result as a new numbered file. Both count files in State.NumberOfFilesRead against
' State.SoftwareDataLimit and report through ShowProgress, LogActivity, DisplayMessage and
' ProcessError. Option Strict Off lets the Object cells of these arrays be compared, added and
' divided through late binding.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmAnalysis
	Inherits System.Windows.Forms.Form
	Private Function CreateIndenterGeometryFile() As Boolean
		
	End Function
    ''' <summary>
    ''' For each selected list entry, ReadTestDataFile is called and the rows that follow are taken
    ''' from garrReadData, so the script reflects whatever that call leaves in the shared array.
    ''' </summary>
    Private Sub CreateScriptFromDataFile()
        ' Purpose: create a script from data

        On Error GoTo ErrorHandler

        ' ********************************************************************************************************************
        ' Declarations
        Dim CurrentDataFile As String
        Dim CurrentRow As Integer
        Dim CurrentFileNumber As Integer
        Dim CurrentLoadIdx As Integer
        Dim CurrentLoadVal As Single
        Dim CurrentDispIdx As Integer
        Dim CurrentDispVal As Single
        Dim ScriptStream As System.IO.StreamWriter
        Dim MaximumLoadValue As Single

        ' ********************************************************************************************************************
        ' Initialisation
        MaximumLoadValue = 0


        ' ********************************************************************************************************************
        ' Code
        If lstFiles.Items.Count > 0 Then

            CurrentRow = 0
            CurrentLoadIdx = 0
            CurrentLoadVal = 0
            CurrentDispIdx = 0
            CurrentDispVal = 0

            ' reset files read
            State.NumberOfFilesRead = 0

            ' set file number
            For CurrentFileNumber = 0 To (lstFiles.Items.Count - 1)

                ' Unselected entries are skipped and do not count toward the file limit.
                If lstFiles.GetSelected(CurrentFileNumber) Then

                    ' get filename from listbox
                    State.TestDataFile = lstFiles.Items.Item(CurrentFileNumber)

                    ' read test data file
                    ReadTestDataFile(State.TestDataFile, True)
                    ' The count rises before the limit test, so with SoftwareDataLimit 3 the
                    ' fourth selected file is still read before the limit branch logs and leaves
                    ' the loop.
                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                    If State.NumberOfFilesRead <= State.SoftwareDataLimit Then

                        ' show progress
                        ShowProgress(0, CurrentFileNumber, lstFiles.Items.Count, 0, 0, "Script file", "Reading " & State.TestDataFile, "", False)

                        ' script filename
                        CurrentDataFile = State.TestDataFile & ".scp"

                        ' verification
                        Select Case DisplayMessage("About to create script file: " & CurrentDataFile, vbOKCancel, "Script File")

                            ' Only OK writes a script; Cancel skips this file and the loop carries
                            ' on with the next selected one.
                            Case vbOK

                                ' open file for appending data to
                                ScriptStream = My.Computer.FileSystem.OpenTextFileWriter(CurrentDataFile, False)

                                ' get maximum load
                                MaximumLoadValue = 0
                                ' The scan starts at row 1 and stops at the first row whose column
                                ' 0 reads "Maximum", taking its column 2 as the peak load; if no
                                ' such row exists the value stays 0.
                                For CurrentRow = 1 To UBound(garrReadData, 2)
                                    If (garrReadData(0, CurrentRow) = "Maximum") Then
                                        MaximumLoadValue = CSng(garrReadData(2, CurrentRow))
                                        Exit For
                                    End If
                                Next CurrentRow

                                ' write header information
                                ScriptStream.WriteLine(VB6.Format(MaximumLoadValue, "###0.000") & "mN max load" & "," & "Time" & "," & "Load" & "," & "Displacement")

                                ' get other details
                                For CurrentRow = 1 To UBound(garrReadData, 2)

                                    ' get idx and val
                                    If (garrReadData(0, CurrentRow) = "Loading" Or garrReadData(0, CurrentRow) = "Maximum" Or garrReadData(0, CurrentRow) = "Unloading") Then
                                        ' Each Loading, Maximum or Unloading row becomes label,
                                        ' column 1, column 2 divided by the peak, column 3; with a
                                        ' peak of 12.5 a load of 6.25 is written as 0.5 and the
                                        ' Maximum row as 1. Rows with any other label are left
                                        ' out.
                                        ScriptStream.WriteLine(garrReadData(0, CurrentRow) & "," & CStr(garrReadData(1, CurrentRow)) & "," & CStr(garrReadData(2, CurrentRow) / MaximumLoadValue) & "," & CStr(garrReadData(3, CurrentRow)))
                                    End If

                                Next CurrentRow

                                ' close data stream
                                ScriptStream.Close()
                                ' Clearing the reference after closing means the error handler
                                ' only closes a stream that is still open.
                                ScriptStream = Nothing

                            ' Cancel writes nothing for this file.
                            Case vbCancel
                        End Select

                    Else
                        ' Reached only when more files are selected than SoftwareDataLimit allows;
                        ' no later file is processed.
                        LogActivity("Number of files > allowed restriction", False, False, False, Color.Red)
                        Exit For
                    End If
                End If

            Next CurrentFileNumber

            ' clear progress
            ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

        End If

        ' Keeps the normal path from running into the error handler.
        Exit Sub


' Any runtime error ends the sub here. The error is reported and an open script file is closed,
' and files after the failing one are not processed.
ErrorHandler:
        ProcessError(Err.Number, Err.Description, Err.Source, "creating script file")
        If Not ScriptStream Is Nothing Then ScriptStream.Close()

    End Sub
    ''' <summary>
    ''' Returns True only when an average file has been saved. Each selected file is added into
    ''' garrReadData row by row, the sums are divided by the number of files read, and the result is
    ''' written under a name built from State.TestParameterFile. Verbose only decides whether
    ''' message boxes are shown; log entries are written either way.
    ''' </summary>
    Public Function CalculateAverage(ByRef Verbose As Boolean) As Boolean

        ' Purpose: To create average data file.
        '          if Verbose = true then displays messagebox with extra information
        '          else just completes the task as normal

        ' 10/07/15 - Function name modified
        ' 09/08/17 - Function has failed for a while. Modified to work with reorganised main display.

        On Error GoTo ErrorHandler

        ' ********************************************************************************************************************
        ' Declarations
        Dim RecordCount As Integer
        Dim LoadCount As Single
        ' Receives each selected file in turn; the ReDim below sizes it from the rows already in
        ' garrReadData, one row more.
        Dim Data1(,) As Object
        Dim Text As String
        Dim ListItem As Integer
        Dim RowIdx As Integer
        Dim ColIdx As Integer

        ' ********************************************************************************************************************
        ' Initialisation & definition
        CalculateAverage = False
        ' Cleared here so a flag left by an earlier run cannot abort this one; it is cleared again
        ' before the normal exit.
        gblProcessCancelled = False
        Dim NumberOfRecords As Single = 0
        Dim RowCount As Single = 0
        Dim ColCount As Single = 0
        Text = ""
        LoadCount = 0
        RecordCount = 0
        State.Msg_ErrorsNoted = ""
        State.Msg_AbortMessage = ""
        State.Msg_ResultsMessage = ""

        ' add one line for zero and add one column for a header title
        ReDim Data1(30, UBound(garrReadData, 2) + 1)

        ' RecordCount is tested only at save time, where a value outside 0 to 999 stops the save.
        RecordCount = CInt(CountTestDataFile(State.TestParameterFile, LoadCount))

        ' ********************************************************************************************************************
        ' Code
        If lstFiles.Items.Count > 0 Then

            ' reset files read
            State.NumberOfFilesRead = 0

            ' set file number
            For ListItem = 0 To (lstFiles.Items.Count - 1)

                If lstFiles.GetSelected(ListItem) Then

                    ' get filename from listbox
                    State.TestDataFile = lstFiles.Items.Item(ListItem)

                    ' read first data file each time
                    ReadArray2FromFile(Data1, State.TestDataFile, True)

                    ' if this is the first file then reset the data structure to its rows
                    If State.NumberOfFilesRead = 0 Then ReDim garrReadData(30, UBound(Data1, 2))
                    ' The ReDim just above runs only for the first file and empties garrReadData,
                    ' so the first file's values are added to empty cells, which late-bound
                    ' addition treats as zero.
                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                    If State.NumberOfFilesRead <= State.SoftwareDataLimit Then

                        ' show progress
                        ShowProgress(0, ListItem, lstFiles.Items.Count, 0, 0, "Average", "Reading " & State.TestDataFile, "", False)


                        ' ****************************************************************************************************
                        For RowIdx = 0 To UBound(garrReadData, 2)

                            ' Row 0 holds a semicolon-delimited header record. Field 13 is checked
                            ' for every selected file, so any file whose field 13 starts with
                            ' "Average" stops the run.
                            If RowIdx = 0 Then

                                ' check if the selected file is the average file
                                ' if true abort the average function
                                ' otherwise this would confuse the system
                                If Mid(ReadRecord(Data1(0, 0), 13, ";"), 1, 7) = "Average" Then

                                    ' abort process if the average file has been selected from the file listbox.
                                    If Verbose = True Then DisplayMessage("Previously created average file" & vbCrLf & "cannot be included in file selection.", 0, "Attention")
                                    ' The reason is kept in Msg_AbortMessage so the summary at the
                                    ' end can log it again.
                                    State.Msg_AbortMessage = "Average file included in file selection."
                                    LogActivity(State.Msg_AbortMessage, False, True, False, Color.Red)

                                    ' set abort flag
                                    gblProcessCancelled = True

                                Else
                                    ' first file 
                                    ' if selected file is not "average"
                                    ' create header information
                                    Data1(0, 0) = WriteRecord(Data1(0, 0), "Average", 13, ";")

                                    ' transfer time column
                                    For ColIdx = 0 To UBound(garrReadData, 1)
                                        ' The header is copied from every file, so the saved
                                        ' header comes from the last file read, with field 13 set
                                        ' to "Average" and the fields below overwritten.
                                        garrReadData(ColIdx, 0) = Data1(ColIdx, 0)
                                    Next ColIdx
                                    ' Fields 3 to 7, 11, 14 to 17 and 19 are set to "0", field 9
                                    ' gets the current date and time as dd/mm/yy:hh:mm:ss, field
                                    ' 10 "False" and field 18 a single space.
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 3, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 4, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 5, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 6, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 7, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), VB6.Format(Today, "dd/mm/yy") & ":" & VB6.Format(TimeOfDay, "hh:mm:ss"), 9, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "False", 10, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 11, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 14, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 15, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 16, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 17, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), " ", 18, ";")
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", 19, ";")

                                End If

                                ' Only the row loop is left; later selected files are still read,
                                ' but the set flag keeps the averaging and saving steps from
                                ' running.
                                If gblProcessCancelled Then Exit For

                                ' end of first row - reset modules
                                ColIdx = 0

                            Else

                                ' for subsequent files (if the data format is consistent every time.... )
                                If (garrReadData(0, RowIdx) <> Data1(0, RowIdx)) And (State.NumberOfFilesRead > 1) Then

                                    ' Keep the average value for the approach
                                    If Data1(0, RowIdx) = "Approach" Then
                                    Else
                                        ' When a later file's row label differs from the one
                                        ' stored, a row the current file labels "Approach" is
                                        ' passed over without adding its values; any other
                                        ' mismatch aborts.
                                        If Verbose = True Then DisplayMessage("Files are not the same format. " & vbCrLf & "Loading sequences are different.", 0, "Attention")

                                        ' abort if not consistent
                                        State.Msg_AbortMessage = "Incompatible loading sequence."
                                        LogActivity(State.Msg_AbortMessage, False, True, False, Color.Red)
                                        gblProcessCancelled = True
                                        ' Leaves the row loop for this file; the abort flag then
                                        ' blocks averaging and saving.
                                        Exit For
                                    End If

                                Else

                                    ' Add all files for the same line common elements
                                    garrReadData(0, RowIdx) = Data1(0, RowIdx)
                                    ' Columns 0 and 1 take the latest file's value rather than a
                                    ' sum; only columns 2, 3, 5 to 9, 15 and 16 are accumulated,
                                    ' and other columns stay empty in rows after the header.
                                    garrReadData(1, RowIdx) = Data1(1, RowIdx)
                                    ' Worked example: three files holding 10, 12 and 14 in this
                                    ' cell build a sum of 36, which the averaging step turns into
                                    ' 12.
                                    garrReadData(2, RowIdx) = garrReadData(2, RowIdx) + Data1(2, RowIdx)
                                    garrReadData(3, RowIdx) = garrReadData(3, RowIdx) + Data1(3, RowIdx)
                                    garrReadData(7, RowIdx) = garrReadData(7, RowIdx) + Data1(7, RowIdx)
                                    garrReadData(8, RowIdx) = garrReadData(8, RowIdx) + Data1(8, RowIdx)
                                    garrReadData(5, RowIdx) = garrReadData(5, RowIdx) + Data1(5, RowIdx)
                                    garrReadData(6, RowIdx) = garrReadData(6, RowIdx) + Data1(6, RowIdx)
                                    garrReadData(9, RowIdx) = garrReadData(9, RowIdx) + Data1(9, RowIdx)
                                    garrReadData(15, RowIdx) = garrReadData(15, RowIdx) + Data1(15, RowIdx)
                                    garrReadData(16, RowIdx) = garrReadData(16, RowIdx) + Data1(16, RowIdx)


                                End If

                            End If
                        Next RowIdx
                        ' ****************************************************************************************************

                    Else
                        ' Stops reading further files once the count passes SoftwareDataLimit; the
                        ' sums gathered so far are still averaged and saved.
                        LogActivity("Number of files > allowed restriction", False, False, False, Color.Red)
                        Exit For
                    End If
                End If

            Next ListItem

            ' clear progress
            ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

            ' ****************************************************************************************************
            ' averaging
            If gblProcessCancelled = False And State.NumberOfFilesRead > 0 Then

                ' Divide all the total values by the number of files that have been read
                For RowIdx = 1 To UBound(garrReadData, 2)
                    ' Starts at row 1 so the header is untouched; the IsNumeric test leaves empty
                    ' or text cells as they are instead of dividing them.
                    If IsNumeric(garrReadData(2, RowIdx)) Then garrReadData(2, RowIdx) = garrReadData(2, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(3, RowIdx)) Then garrReadData(3, RowIdx) = garrReadData(3, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(7, RowIdx)) Then garrReadData(7, RowIdx) = garrReadData(7, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(8, RowIdx)) Then garrReadData(8, RowIdx) = garrReadData(8, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(5, RowIdx)) Then garrReadData(5, RowIdx) = garrReadData(5, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(6, RowIdx)) Then garrReadData(6, RowIdx) = garrReadData(6, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(9, RowIdx)) Then garrReadData(9, RowIdx) = garrReadData(9, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(15, RowIdx)) Then garrReadData(15, RowIdx) = garrReadData(15, RowIdx) / State.NumberOfFilesRead
                    If IsNumeric(garrReadData(16, RowIdx)) Then garrReadData(16, RowIdx) = garrReadData(16, RowIdx) / State.NumberOfFilesRead
                Next RowIdx

            End If

            ' The same test as the averaging step, so a file is saved only when averaging actually
            ' ran.
            If gblProcessCancelled = False And State.NumberOfFilesRead > 0 Then

                ' ****************************************************************************************************
                ' ****************************************************************************************************
                ' save the file

                ' assign a filename e.g. name.000.txt
                If RecordCount >= 0 And RecordCount <= 999 Then
                    ' The extension is LoadCount + 1 padded to three digits, so a LoadCount of 4
                    ' gives ".005".
                    State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & "." & VB6.Format(LoadCount + 1, "000")
                    ' The new file name is stored in header field 2 before saving, so the file
                    ' records its own name.
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), State.TestDataFile, 2, ";")
                    SaveArray2ToFile(garrReadData, State.TestDataFile, True)

                    ' set result code
                    CalculateAverage = True
                Else
                    ' Setting the flag here sends control through the abort report below instead
                    ' of a save.
                    State.Msg_AbortMessage = State.Msg_AbortMessage & "File limit exceeded." & vbCrLf
                    gblProcessCancelled = True
                End If
            End If

            If gblProcessCancelled Then

                ' write message to user
                LogActivity("**Average function aborted for following reasons: ", False, True, False, Color.Red)
                ' Prints every reason collected in Msg_AbortMessage during the run.
                LogActivity(State.Msg_AbortMessage, False, True, False, State.LogTextColour)
                If Verbose = True Then DisplayMessage("Analysis aborted.", 0, "Attention")

            End If

            ' write results information to screen
            ' if notes have been collected then display them
            If State.Msg_ErrorsNoted <> "" Then

                ' Shown only when Msg_ErrorsNoted, cleared at the start of the function, holds
                ' text.
                LogActivity("**Errors Noted:", False, True, True, Color.Red)
                LogActivity(State.Msg_ErrorsNoted, False, True, False, Color.Red)

                If Verbose = True Then
                End If

            End If

            ' always reset these flags before exiting the function
            gblProcessCancelled = False

        Else
            ' user message
            If Verbose = True Then DisplayMessage("More than one selection required" & vbCrLf & "to calculate average.", 0, "Attention")

        End If

        ' Keeps the normal path out of the error handler.
        Exit Function


        ' ********************************************************************************************************************
        ' Error handling
ErrorHandler:
        ' If ProcessError returns vbIgnore execution continues after the failing statement; any
        ' other answer reaches Resume and runs the failing statement again.
        If ProcessError(Err.Number, Err.Description, Err.Source, "averaging files") = vbIgnore Then Resume Next
        Resume
        Resume Next

    End Function
End Class
