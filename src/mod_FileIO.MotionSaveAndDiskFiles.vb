Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing.Printing

Partial Module mod_FileIO

    Private Const m_ModuleName As String = "mod_FileIO"

    '*********************************************************************************************
    'Routine to save all motion parameters
    '*********************************************************************************************
    Public Sub SaveMotionParameters(ByVal SaveFile As String, ByVal Verbose As Boolean)
        Dim i As Short
        Dim strMessage As String
        Dim intResponse As Integer
        Dim objFileIO As IO.StreamWriter
        Dim strStageLabel As String
        Dim strOutputLine As String
        Dim intResult As Integer
        Dim sglResult As Single
        Dim blnEventVerbose As Boolean
        Dim blnEventLogOut As Boolean, blnFileLogOut As Boolean
        Dim ios As Integer
        Dim strLogMessage As String

        On Error GoTo Err_Handler
        gblProcessCancelled = False

        ' An existing file is overwritten without asking. A missing file is only confirmed with
        ' the user when Verbose is set.
        If My.Computer.FileSystem.FileExists(SaveFile) = True Then
            objFileIO = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
        Else
            If Verbose = True Then
                strMessage = SaveFile & " not found. Create?"
                intResponse = mod_Utilities.DisplayMessage(strMessage, vbYesNo + MsgBoxStyle.Exclamation, "Attention")
                If intResponse = vbNo Then
                    objFileIO = Nothing
                    gblProcessCancelled = True
                Else
                    objFileIO = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
                End If
            Else
                objFileIO = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
            End If
        End If
        ' If the user declines, nothing is written and no message or log entry follows. Callers
        ' learn of the cancel through gblProcessCancelled, which is reset at the start of every
        ' call.
        If gblProcessCancelled = False Then
            For i = 0 To 3
                objFileIO.WriteLine(AxisParameters(i).StageController & ",	 1. Controller")
                objFileIO.WriteLine(CStr(AxisParameters(i).kp) & ",	 2. Kp")
                objFileIO.WriteLine(CStr(AxisParameters(i).ki) & ",	 3. Ki")
                objFileIO.WriteLine(CStr(AxisParameters(i).kd) & ",	 4. Kd")
                objFileIO.WriteLine(CStr(AxisParameters(i).td) & ",	 5. Td")
                objFileIO.WriteLine(CStr(AxisParameters(i).ILimit) & ",	 6. ILimit")
                objFileIO.WriteLine(CStr(AxisParameters(i).rpsps) & ",	 7. Accel")
                objFileIO.WriteLine(CStr(AxisParameters(i).RPM) & ",	 8. RPM")
                objFileIO.WriteLine(CStr(AxisParameters(i).KP2) & ",	 9. Kp-2")
                objFileIO.WriteLine(CStr(AxisParameters(i).KI2) & ",	 10. Ki-2")
                objFileIO.WriteLine(CStr(AxisParameters(i).KD2) & ",	 11. Kd-2")
                objFileIO.WriteLine(CStr(AxisParameters(i).ILimit2) & ",	 12. ILimit-2")
                objFileIO.WriteLine(CStr(AxisParameters(i).rpsps2) & ",	 13. Accel-2")
                objFileIO.WriteLine(CStr(AxisParameters(i).RPM2) & ",	 14. RPM-2")
                objFileIO.WriteLine(CStr(AxisParameters(i).elc) & ",	 15. ELC")
                objFileIO.WriteLine(AxisParameters(i).Pitch & ",	16. Pitch (um)")
                ' Int keeps only the whole-number part of ActiveFeedback.
                objFileIO.WriteLine(Int(AxisParameters(i).ActiveFeedback) & ",	17. Unused")
                ' This writes a placeholder value so the block stays at 30 lines and later fields
                ' keep their positions.
                objFileIO.WriteLine(" ,	18. Unused")
                objFileIO.WriteLine(AxisParameters(i).Deadband & ",	19. Deadband (Counts)")
                objFileIO.WriteLine(AxisParameters(i).Backlash & ",	20. Backlash (Counts)")
                objFileIO.WriteLine(AxisParameters(i).StepSize & ",	21. Step Size (um)")
                objFileIO.WriteLine(AxisParameters(i).StepWait & ",	22. Wait period (sec)")
                objFileIO.WriteLine(AxisParameters(i).GearBoxRatio & ",	23. Gearbox ratio")
                objFileIO.WriteLine(AxisParameters(i).Stage & ",	24. Stage Label")
                objFileIO.WriteLine(CStr(AxisParameters(i).Quadrature) & ",	25. Quadrature")
                objFileIO.WriteLine(AxisParameters(i).ServoTime & ",	26. Servo time (sec)")
                objFileIO.WriteLine(AxisParameters(i).AxisPanLimit & ",	27. Axis Pan Limit (um)")
                objFileIO.WriteLine(AxisParameters(i).VelocityFactor & ",	28. Velocity Cal Factor (>0)")
                objFileIO.WriteLine(AxisParameters(i).JoystickDeadband & ",	29. Joystick deadband factor (0-1)")
                objFileIO.WriteLine(AxisParameters(i).StagePolarity & ",	30. Stage Orientation")
            Next i
            objFileIO.Close()
            objFileIO = Nothing
            If Verbose = True Then
                intResponse = mod_Utilities.DisplayMessage(SaveFile & " saved.", vbInformation, "Attention")
            Else
                strLogMessage = SaveFile & " saved."
                ' All three flags are passed as False, so this save is logged without the verbose,
                ' event-log or file-log outputs.
                blnEventVerbose = False : blnEventLogOut = False : blnFileLogOut = False
                mod_Utilities.LogActivity(strLogMessage, blnEventVerbose, blnEventLogOut, blnFileLogOut, State.LogTextColour)
            End If
        End If
        Exit Sub

Err_Handler:
        ios = mod_Utilities.ProcessError(Err.Number, Err.Description, Err.Source, m_ModuleName & ": Stage Controller Settings")
        ' On Ignore, execution resumes after the failing statement, unless the file could not be
        ' opened and there is no writer. Any other reply leaves the routine.
        If ios = vbIgnore And Not objFileIO Is Nothing Then Resume Next
    End Sub

    '*********************************************************************************************
    'Routine to read contents of file containing a waveform
    '*********************************************************************************************
    Public Function ReadWaveFile(ByRef ReadFile As String) As Boolean
        ' This returns the result of the read, and False when ReadFile is empty. An empty name
        ' leaves garrWaveForm unchanged.
        ReadWaveFile = False

        If ReadFile <> "" Then
            ReadWaveFile = ReadArray1FromFile(garrWaveForm, ReadFile, True)
        End If
    End Function

    '*********************************************************************************************
    'Routine to save plot data to file
    '*********************************************************************************************
    Public Sub SavePlotDataToFile(ByRef ArrayName As Object, ByVal SaveFile As String, ByVal SplitMode As String, ByVal Verbose As Boolean)
        Dim i, j, k As Integer
        Dim strOutputLine As String
        Dim strSeperator As String
        Dim iosWrite As System.IO.StreamWriter
        Dim sglResult As Single
        Dim intResult As Integer
        Dim strMessage As String
        Dim ios As Integer

        On Error GoTo Err_Handler
        ' The file is opened and truncated before SplitMode is checked, so a SplitMode other than
        ' "Single" or "Multiple" leaves an empty file.
        iosWrite = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
        Select Case SplitMode
            Case "Single"
                'Write one file containing all data; columns separated by commas
                strOutputLine = "File," & ArrayName(1, 0, 0) + "," + mod_Utilities.ReadRecord(ArrayName(2, 0, 0), 1, ";")
                iosWrite.WriteLine(strOutputLine)
                'Write all arrays
                For k = 0 To UBound(ArrayName, 3)
                    ' Row j = 0 of each block is used only for the header and the segment length,
                    ' so data rows start at 1.
                    For j = 1 To UBound(ArrayName, 2)
                        'Write single array
                        strOutputLine = ""
                        strSeperator = ","
                        For i = 0 To UBound(ArrayName, 1)
                            ' The separator is dropped only before the last column, whatever
                            ' columns are skipped.
                            If i = UBound(ArrayName, 1) Then strSeperator = ""
                            'Take the 1st value as the number of file values present in an array; 2nd value is the file name
                            If i = 0 Then
                                'First column value is instruction [Measure] and value for segment length (should be part of 1st parameter (array index 1) only)
                                If LTrim(ArrayName(i, j, k)) <> "" Then
                                    ' Column 0 is replaced by a value from the block's (0,0,k)
                                    ' entry, and only when this row's column 0 is not blank. If it
                                    ' is blank, the line starts with column 1.
                                    strOutputLine = mod_Utilities.ReadRecord(ArrayName(0, 0, k), 2, ";") & strSeperator 'Provides segment length
                                End If
                            Else
                                'Do not print blank lines, might display trailing separator without data!
                                If LTrim(ArrayName(i, j, k)) <> "" Then
                                    ' Blank cells are skipped rather than written as empty fields,
                                    ' so later values move left in that line.
                                    strOutputLine = strOutputLine & ArrayName(i, j, k) & strSeperator 'Provides segment label; derived from file rather than linked like segment length
                                End If
                            End If
                        Next i
                        If LTrim(strOutputLine) <> "" Then iosWrite.WriteLine(strOutputLine)
                    Next j
                Next k
            Case "Multiple"
                'Write separate files for each index in the 3D array (eg each different parameter measured)
                'Could use different files for each iteration
                'Write all arrays
                For j = 0 To UBound(ArrayName, 2)
                    'Write single array
                    strOutputLine = ""
                    ' The separator is reset for each row. It is cleared only when the very last
                    ' cell (last i of last k) is not blank.
                    strSeperator = ","
                    For k = 0 To UBound(ArrayName, 3)
                        For i = 0 To UBound(ArrayName, 1)
                            'Do not print blank lines, might display trailing separator without data!
                            If LTrim(ArrayName(i, j, k)) <> "" Then
                                If i = UBound(ArrayName, 1) And k = UBound(ArrayName, 3) Then strSeperator = ""
                                'Take the 1st value as the number of file values present in an array; 2nd value is the file name
                                If j = 0 Then
                                    'First column value is instruction [Measure] and value for segment length (should be part of 1st parameter (array index 1) only)
                                    strOutputLine = strOutputLine & mod_Utilities.ReadRecord(ArrayName(i, j, k), 1, ";") & strSeperator
                                Else
                                    strOutputLine = strOutputLine & ArrayName(i, j, k) & strSeperator 'Provides segment label; derived from file rather than linked like segment length
                                End If
                            End If
                        Next i
                    Next k
                    ' Rows with every cell blank produce no line, so output line numbers need not
                    ' match j.
                    If LTrim(strOutputLine) <> "" Then iosWrite.WriteLine(strOutputLine)
                Next j
        End Select
        iosWrite.Close()
        iosWrite = Nothing
        If Verbose = True Then
            intResult = mod_Utilities.DisplayMessage(SaveFile & " saved.", vbInformation, "Attention")
        End If
        Exit Sub
Err_Handler:
        ios = mod_Utilities.ProcessError(Err.Number, Err.Description, Err.Source, "Saving plot data")
        If ios = vbIgnore And Not iosWrite Is Nothing Then Resume Next
        If Not iosWrite Is Nothing Then iosWrite.Close()
    End Sub

    Public Function OpenDiskFile(ByVal FilterString As String, ByVal DefaultFileName As String, Optional ByVal DefaultFolderName As String = "", Optional ByVal MustExist As Boolean = True, Optional ByVal PathReturn As Boolean = True) As String
        'Routine to open user-selected files; if DefaultFolder specified open window to this folder;
        'if path only returned, return to initial directory;
        'if file path stored in setup saved file, return to entered setup folder
        Dim CallingFolder As String
        Dim ReturnString As String
        Dim ReturnValue As String() = New String(0) {}
        Dim blnEmpty As Boolean

        On Error GoTo Err_Handler
        ' The current directory is saved so it can be put back on the PathReturn and error paths.
        CallingFolder = My.Computer.FileSystem.CurrentDirectory
        'Open a file from the currently saved folder if no folder specified;
        'otherwise open from specified folder.
        'When PathReturn = True, do not update software file storage folder
        If DefaultFolderName = "" Then
            If My.Computer.FileSystem.DirectoryExists(Setup.SoftwareDataFolder) = True Then
                frmMainMenu.dlgFileFolderOpen.InitialDirectory = Setup.SoftwareDataFolder
            End If
        Else
            If My.Computer.FileSystem.DirectoryExists(DefaultFolderName) = True Then
                ' A given folder also becomes the process current directory, which affects later
                ' relative paths.
                My.Computer.FileSystem.CurrentDirectory = DefaultFolderName
                frmMainMenu.dlgFileFolderOpen.InitialDirectory = My.Computer.FileSystem.CurrentDirectory
            End If
        End If
        frmMainMenu.dlgFileFolderOpen.Filter = FilterString
        ' A default named Default.tst is not filled into the dialog, so the name box opens empty.
        If My.Computer.FileSystem.GetName(DefaultFileName) <> "Default.tst" Then
            frmMainMenu.dlgFileFolderOpen.FileName = My.Computer.FileSystem.GetName(DefaultFileName)
        Else
            frmMainMenu.dlgFileFolderOpen.FileName = ""
        End If
        frmMainMenu.dlgFileFolderOpen.ShowReadOnly = False
        If MustExist = True Then
            frmMainMenu.dlgFileFolderOpen.CheckFileExists = True
        Else
            frmMainMenu.dlgFileFolderOpen.CheckFileExists = False
        End If
        frmMainMenu.dlgFileFolderOpen.CheckPathExists = True
        frmMainMenu.dlgFileFolderOpen.Multiselect = False 'Multiple file selection
        If frmMainMenu.dlgFileFolderOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' With Multiselect off, FileNames holds one path, which is read as element 0.
            ReturnValue = frmMainMenu.dlgFileFolderOpen.FileNames()
            If PathReturn = False Then
                'When file path not returned, return file path as saved file storage path
                Setup.SoftwareDataFolder = My.Computer.FileSystem.GetParentPath(ReturnValue(0))
                frmMainMenu.dlgFileFolderSave.InitialDirectory = Setup.SoftwareDataFolder
                frmMainMenu.dlgFileFolderOpen.InitialDirectory = Setup.SoftwareDataFolder
                My.Computer.FileSystem.CurrentDirectory = Setup.SoftwareDataFolder
            Else
                'When file path returned, revert to original application data folder
                My.Computer.FileSystem.CurrentDirectory = CallingFolder
                ' PathReturn = True also resets the stored data folder to the folder in use at the
                ' call. It does not just leave that folder unchanged.
                Setup.SoftwareDataFolder = CallingFolder
            End If
            If My.Computer.FileSystem.FileExists(ReturnValue(0)) = True Then
                Call mod_Utilities.LogActivity("File opened: " & ReturnValue(0), False, False, False, State.LogTextColour)
            Else
                If MustExist = True Then
                    Exit Function 'An error occured reading in the file (does not exist)
                End If
            End If
        End If
        If PathReturn = True Then
            'When file path returned, revert to original application data folder
            My.Computer.FileSystem.CurrentDirectory = CallingFolder
        End If
        ' On cancel, ReturnValue keeps its single unset element, so the result is Nothing rather
        ' than "".
        Return ReturnValue(0)
        Exit Function
Err_Handler:
        My.Computer.FileSystem.CurrentDirectory = CallingFolder
        ' ReturnString is never assigned, so an error also returns Nothing.
        Return ReturnString
    End Function

    Public Function OpenDiskFiles(ByVal FilterString As String, ByVal DefaultFileName As String, ByVal DefaultFolderName As String, ByVal MustExist As Boolean, ByVal PathReturn As Boolean) As System.Array
        'Routine to open user-selected files; if DefaultFolder specified open window to this folder;
        'if path only returned, return to initial directory;
        'if file path stored in setup saved file, return to entered setup folder
        Dim CallingFolder As String
        Dim ReturnString As System.Array
        Dim ReturnValue As Object() = New Object(0) {}

        On Error GoTo Err_Handler
        CallingFolder = My.Computer.FileSystem.CurrentDirectory
        'Open a file from the currently saved folder if no folder specified;
        'otherwise open from specified folder.
        'When PathReturn = True, do not update software file storage folder
        If DefaultFolderName = "" Then
            If My.Computer.FileSystem.DirectoryExists(Setup.SoftwareDataFolder) = True Then
                frmMainMenu.dlgFileFolderOpen.InitialDirectory = Setup.SoftwareDataFolder
            End If
        Else
            If My.Computer.FileSystem.DirectoryExists(DefaultFolderName) = True Then
                My.Computer.FileSystem.CurrentDirectory = DefaultFolderName
                frmMainMenu.dlgFileFolderOpen.InitialDirectory = My.Computer.FileSystem.CurrentDirectory
            End If
        End If
        frmMainMenu.dlgFileFolderOpen.Filter = FilterString
        If My.Computer.FileSystem.GetName(DefaultFileName) <> "Default.tst" Then
            frmMainMenu.dlgFileFolderOpen.FileName = My.Computer.FileSystem.GetName(DefaultFileName)
        Else
            frmMainMenu.dlgFileFolderOpen.FileName = ""
        End If
        frmMainMenu.dlgFileFolderOpen.ShowReadOnly = False
        If MustExist = True Then
            frmMainMenu.dlgFileFolderOpen.CheckFileExists = True
        Else
            frmMainMenu.dlgFileFolderOpen.CheckFileExists = False
        End If
        frmMainMenu.dlgFileFolderOpen.CheckPathExists = True
        frmMainMenu.dlgFileFolderOpen.Multiselect = True 'Multiple file selection
        If frmMainMenu.dlgFileFolderOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The String array from FileNames is held in an Object array. Callers receive it as
            ' System.Array.
            ReturnValue = frmMainMenu.dlgFileFolderOpen.FileNames()
            If PathReturn = False Then
                'When file path not returned, return file path as saved file storage path
                Setup.SoftwareDataFolder = My.Computer.FileSystem.GetParentPath(ReturnValue(0))
                frmMainMenu.dlgFileFolderSave.InitialDirectory = Setup.SoftwareDataFolder
                frmMainMenu.dlgFileFolderOpen.InitialDirectory = Setup.SoftwareDataFolder
                My.Computer.FileSystem.CurrentDirectory = Setup.SoftwareDataFolder
            Else
                'When file path returned, revert to original application data folder
                My.Computer.FileSystem.CurrentDirectory = CallingFolder
                Setup.SoftwareDataFolder = CallingFolder
            End If
        Else
            ' A cancelled dialog returns one unset element, so callers can tell a cancel
            ' apart from a selection by checking for Nothing.
            ReturnValue = New String(0) {}
        End If
        If PathReturn = True Then
            'When file path returned, revert to original application data folder
            My.Computer.FileSystem.CurrentDirectory = CallingFolder
        End If
        Return ReturnValue
        Exit Function
Err_Handler:
        My.Computer.FileSystem.CurrentDirectory = CallingFolder
        Return ReturnString
    End Function

    Public Function SaveDiskFile(ByVal FilterString As String, ByVal DefaultFileName As String, ByVal MustExist As Boolean, ByVal PathReturn As Boolean) As String
        'Routine to save a file; if path only returned, return to initial directory;
        'if file path stored in setup saved file, return to entered last setup folder
        Dim CallingFolder As String
        ' Starting with "" means a cancelled dialog returns an empty string.
        Dim ReturnValue As String = ""
        Dim response As System.Windows.Forms.DialogResult

        On Error GoTo Err_Handler
        CallingFolder = My.Computer.FileSystem.CurrentDirectory
        If My.Computer.FileSystem.DirectoryExists(Setup.SoftwareDataFolder) = True Then
            frmMainMenu.dlgFileFolderSave.InitialDirectory = Setup.SoftwareDataFolder
        End If
        frmMainMenu.dlgFileFolderSave.Filter = FilterString
        frmMainMenu.dlgFileFolderSave.FileName = DefaultFileName
        If MustExist = True Then
            frmMainMenu.dlgFileFolderSave.CheckFileExists = True
        Else
            frmMainMenu.dlgFileFolderSave.CheckFileExists = False
        End If
        frmMainMenu.dlgFileFolderSave.CheckPathExists = True
        response = frmMainMenu.dlgFileFolderSave.ShowDialog()
        If response = Windows.Forms.DialogResult.OK Then
            ReturnValue = frmMainMenu.dlgFileFolderSave.FileName()
            If PathReturn = False Then
                Setup.SoftwareDataFolder = My.Computer.FileSystem.GetParentPath(ReturnValue)
                frmMainMenu.dlgFileFolderSave.InitialDirectory = Setup.SoftwareDataFolder
                frmMainMenu.dlgFileFolderOpen.InitialDirectory = Setup.SoftwareDataFolder
                My.Computer.FileSystem.CurrentDirectory = Setup.SoftwareDataFolder
                ' Captions are refreshed only when the data folder changes.
                UpdateWindowCaptions()
            End If
        End If
        If PathReturn = True Then
            My.Computer.FileSystem.CurrentDirectory = CallingFolder
        End If
        Return ReturnValue
        Exit Function
Err_Handler:
        My.Computer.FileSystem.CurrentDirectory = CallingFolder
        Return ""
    End Function

    Public Function PrintDiskFile(ByVal FileToPrint As String) As Boolean
        'Routine to print the specified file
        Dim response As DialogResult
        Dim MyPrintDocument As System.IO.StreamReader

        ' DocumentName sets the name shown for the print job. The text itself is printed by
        ' PrintFile.
        frmMainMenu.PrintDocument1.DocumentName = FileToPrint
        frmMainMenu.DlgPrintDialog.Document = frmMainMenu.PrintDocument1
        response = frmMainMenu.DlgPrintDialog.ShowDialog
        If response = DialogResult.OK Then  'when OK is clicked on dialog box
            frmMainMenu.PrintFile(FileToPrint)
        End If
    End Function

    Public Function ReadArray1FromFile(ByRef ArrayName() As Object, ByRef ReadFile As String, ByRef Verbose As Boolean) As Boolean
        Dim MyData As IO.StreamReader
        Dim CurrentLine As String
        Dim Count As Integer
        Dim FileData As IO.FileInfo
        Dim FileSize As Single
        Dim ios As Integer

        On Error GoTo Err_Handler
        ReadArray1FromFile = False
        If ReadFile <> "" Then
            If My.Computer.FileSystem.FileExists(ReadFile) = True Then
                FileData = My.Computer.FileSystem.GetFileInfo(ReadFile)
                FileSize = FileData.Length
                ' A zero-length file is rejected before opening, so the reader never sees an empty
                ' stream.
                If FileSize = 0 Then
                    ReadArray1FromFile = False
                    If Verbose = True Then
                        ios = mod_Utilities.DisplayMessage("File is empty", vbOKOnly + MsgBoxStyle.Exclamation, "Attention")
                    End If
                    ' ReadFile is ByRef, so on every failure path the caller's file name is
                    ' cleared and the array is reset to one empty element.
                    ReadFile = ""
                    ReDim ArrayName(0)
                    Exit Function
                End If
                MyData = My.Computer.FileSystem.OpenTextFileReader(ReadFile)
                ReadArray1FromFile = True
                Count = 0
                ReDim ArrayName(0)
                Do While Not MyData.EndOfStream
                    CurrentLine = MyData.ReadLine
                    If Len(CurrentLine) Then
                        ' ReDim (0) already holds one slot, so the array grows only from the
                        ' second kept line on. Count still advances on blank lines, so a blank
                        ' line leaves a Nothing slot at its index, and trailing blank lines are
                        ' not added to the array at all.
                        If Count > 0 Then ReDim Preserve ArrayName(Count)
                        ' A non-numeric line is stored as the text itself, so one array can hold
                        ' both Short and String elements.
                        If Not IsNumeric(CurrentLine) Then
                            'Analyse parameters to determine if numeric
                            ArrayName(Count) = CurrentLine
                        Else
                            ' CShort rounds to the nearest even whole number, so "12.5" becomes 12
                            ' and "13.5" becomes 14. A value outside -32768 to 32767, such as
                            ' "40000", raises an overflow error that is handled by Err_Handler.
                            ArrayName(Count) = CShort(Val(CurrentLine))
                        End If
                    End If
                    Count = Count + 1
                Loop
                ReadArray1FromFile = True
                MyData.Close()
                MyData = Nothing
                ' The cursor is reset to the default only for files of more than 100 lines.
                If Count > 100 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End If
            Else
                ReadArray1FromFile = False
                If Verbose = True Then
                    ios = mod_Utilities.DisplayMessage("File not found: " & ReadFile, vbOKOnly + MsgBoxStyle.Exclamation, "Attention")
                End If
                ReadFile = ""
                ReDim ArrayName(0)
                Exit Function
            End If
        Else
            'No file name specified
            ReadArray1FromFile = False
            If Verbose = True Then
                ios = mod_Utilities.DisplayMessage("No filename specified", vbOKOnly + MsgBoxStyle.Exclamation, "Attention")
            End If
            ReadFile = ""
            ReDim ArrayName(0)
            Exit Function
        End If
        Exit Function
Err_Handler:
        ios = mod_Utilities.ProcessError(Err.Number, Err.Description, Err.Source, "reading file")
        If ios = vbIgnore Then Resume Next
        ReadArray1FromFile = False
        If Not MyData Is Nothing Then MyData.Close()
    End Function

End Module
