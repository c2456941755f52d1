' Builds, saves, loads and runs batch lists of parameter files. Files picked in the folder and
' file lists are appended as full paths to the batch list. That list can be written to a .lst
' file, one path per line, or read back from one. Running walks the selected entries in list
' order: AFN, TXT and DAT files are merged into the shared garrAreaFunction array, TST files drive
' the static test form one at a time after an optional start delay, and an SCN entry ends the run
' with a message. Cancellation passes through the shared gblProcessCancelled and gblUserCancelled
' flags, which the Stop button sets and the run loop polls.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmBatch
	Inherits System.Windows.Forms.Form
	
    Private IsInitializing As Boolean


	
	''' <summary>
	''' Prepares the form on load. It moves to the data folder, sets the file filter from the
	''' program key, selects the first file and restores the saved window position. Because the
	''' error handler does Resume Next, any step that fails is skipped and the rest of the setup
	''' still runs.
	''' </summary>
	Private Sub frmBatch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim df As String
        Dim x, y As Integer

        On Error GoTo LoadError
        If My.Computer.FileSystem.DirectoryExists(Setup.SoftwareDataFolder) Then
            My.Computer.FileSystem.CurrentDirectory = Setup.SoftwareDataFolder
        End If
        ' These two program keys limit the choice to area function and text files; every other key
        ' also offers test, data and scan files.
        If State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then
            df = "*.afn;*.txt"
        Else
            df = "*.tst;*.afn;*.dat;*.txt;*.scn"
        End If
        lstParFiles.Pattern = df
        If lstParFiles.Items.Count > 0 Then
            lstParFiles.SetSelected(0, True)
        End If


        UpdateWindowCaptions()
        ' WindowBatch holds "left:top" as written by FormClosing; a missing or non-numeric field
        ' gives 0 through Val.
        x = CInt(Val(ReadRecord(Setup.WindowBatch, 1, ":")))
        y = CInt(Val(ReadRecord(Setup.WindowBatch, 2, ":")))
        ' A saved "0:0" counts as no saved position. The window is also centred when it would
        ' start off screen. Example: on a 1920x1080 screen, y = 1000 is above 0.9 * 1080 = 972, so
        ' the form is centred.
        If ((x = 0 And y = 0) Or x < -Me.Width) Or x > Screen.PrimaryScreen.Bounds.Width Or y > Screen.PrimaryScreen.Bounds.Height * 0.9 Or y < 0 Then
            ' W - W/2 - w/2 equals (W - w)/2, which centres the form. Example: a 1920 wide screen
            ' and a 600 wide form give Left = 660.
            Me.Left = CInt(Screen.PrimaryScreen.Bounds.Width - (Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2))
            Me.Top = CInt(Screen.PrimaryScreen.Bounds.Height - (Screen.PrimaryScreen.Bounds.Height / 2) - (Me.Height / 2))
        Else
            Me.Left = x
            Me.Top = y
        End If

        ' "00:00:00" is the value cmdRun treats as no start delay.
        If Setup.DefaultBatchDelay <> "" Then txtDefaultBatchDelay.Text = Setup.DefaultBatchDelay Else txtDefaultBatchDelay.Text = "00:00:00"

        ' Setting ValidatingType makes the masked box parse its text as a DateTime and raise
        ' TypeValidationCompleted, which is handled at the bottom of this form.
        txtDefaultBatchDelay.ValidatingType = GetType(System.DateTime)
        Me.Show()
        cmdOpen.Focus()
        Exit Sub
LoadError:
        Resume Next
	End Sub
	
	''' <summary>
	''' Appends each selected file as "folder\name" and selects the new entry, so Run picks it up
	''' without another click. Duplicates are not filtered, so a file added twice becomes two
	''' entries and is processed twice.
	''' </summary>
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim i As Integer
        Dim fn, fn1 As String
        fn1 = ""
        For i = 0 To lstParFiles.Items.Count - 1
            If (lstParFiles.GetSelected(i)) Then
                fn1 = lstParFiles.Items(i)
                fn = lstParFiles.Path
                lstBatchContents.Items.Add(fn & "\" & fn1)
                lstBatchContents.SetSelected(lstBatchContents.Items.Count - 1, True)
            End If
        Next

	End Sub
	
	''' <summary>
	''' Handles both the close image and the Close button.
	''' </summary>
	Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClose.Click, cmdClose.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Saves the window position and delay text for the next Load, then hands control back to the
	''' main menu. Cancel is read and written back unchanged, so closing is never cancelled here.
	''' </summary>
	Private Sub frmBatch_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Setup.WindowBatch = CStr(Me.Left) & ":" & CStr(Me.Top)

        If frmData.Visible Then frmData.Visible = False

        ' Clearing the batch file name means the next Run, if no list is opened or saved first,
        ' names its output ibis.afn or ibis.txt.
        State.TestBatFile = ""
        Setup.DefaultBatchDelay = txtDefaultBatchDelay.Text
        UpdateWindowCaptions()
        gblProcessCancelled = False
        frmMainMenu.cmdBatch.Enabled = True
        frmInstrument.Visible = True
        frmMainMenu.cmdBatch.Focus()
        eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click
		'Display the context sensitive help for this screen
		System.Windows.Forms.Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, Windows.Forms.HelpNavigator.TopicId, "0041")
	End Sub
	
	''' <summary>
	''' Loads a .lst batch file. Its lines are appended after any entries already in the list, and
	''' the whole list is then selected. Any error jumps to the end of the method with no message.
	''' </summary>
	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
        Dim tstfn As String
        Dim tstname As String
        Dim index As Integer
        On Error GoTo OpenError

        tstfn = OpenDiskFile("Batch Files (*.lst)|*.lst", State.TestBatFile, "", True, True)
        ' An empty name means the dialog was cancelled, and State.TestBatFile keeps its earlier
        ' value.
        If tstfn = "" Then Exit Sub
        State.TestBatFile = tstfn
        If My.Computer.FileSystem.FileExists(State.TestBatFile) Then
            Dim TextFileChannel As System.IO.StreamReader
            TextFileChannel = My.Computer.FileSystem.OpenTextFileReader(State.TestBatFile)
            Do While Not TextFileChannel.EndOfStream
                tstname = TextFileChannel.ReadLine
                lstBatchContents.Items.Add(tstname)
            Loop
            TextFileChannel.Close()
            TextFileChannel = Nothing
            ' Every entry is selected here, including ones that were in the list before the load,
            ' so Run processes the whole list.
            For index = 0 To lstBatchContents.Items.Count - 1
                lstBatchContents.SetSelected(index, True)
            Next
            lblbatfile.Text = FormatCaption("File:", State.TestBatFile, 35)
            cmdRun.Enabled = True
            dirParFolders.Path = Setup.SoftwareDataFolder
            dirParFolders.Refresh()
            cmdSave.Focus()
        End If
        UpdateWindowCaptions()
        Exit Sub

OpenError:
	End Sub
	
	''' <summary>
	''' Removes the selected entries. The index advances only when nothing is removed, because
	''' RemoveAt shifts later items down one place. Example: with A, B, C and A, B selected, i stays
	''' 0 while A and then B are removed, then moves to 1 past C, and the loop ends.
	''' </summary>
	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        Dim Value As Single
		
		Dim i As Integer
		Dim fn1 As String
		fn1 = ""
		
		i = 0
		Value = 0
		Value = lstBatchContents.Items.Count
		While i <= Value - 1
			If lstBatchContents.GetSelected(i) = True Then
				lstBatchContents.Items.RemoveAt(i)
				Value = Value - 1
			Else
				i = i + 1
			End If
		End While
		
	End Sub
	
	''' <summary>
	''' Runs the selected entries in list order. Data files (AFN/TXT/DAT) are merged into
	''' garrAreaFunction, TST files run through frmStatic, and an SCN entry stops the loop. After
	''' the loop, merged AFN or TXT data is saved to a file named after the batch file.
	''' </summary>
	Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim fmode As String
        Dim i, initial_point_intensity As Integer
        Dim Value As Single
        Dim FilePath As String
        Dim RunIndex As Integer
        Dim ScanArray(,) As Object
        Dim Temp As Single
        ' RunIndex counts selected entries. It starts at -1 so the first selected entry gets 0,
        ' which is the only value that triggers the start delay.
        RunIndex = -1
        initial_point_intensity = 0

        Dim j, Delay As Integer

        Dim arealoadtemp As Single ' variable for area function sorting in ascending order
        Dim arealoadtotal As Single ' variable for area function sorting in ascending order
        arealoadtemp = 0
        arealoadtotal = 1000 ' variable for area function sorting in ascending order

        State.TestParameterFile = ""
        State.TestLogFile = "IBIS.log"
        fmode = "TST"
        FilePath = ""
        State.TestBatchMode = True
        gblProcessCancelled = False
        State.TestBatchMessage = ""
        gblUserCancelled = False
        ' Resets the merged array to just its header column 0. UBound(garrAreaFunction, 2) = 0 is
        ' then the "nothing merged yet" test used below.
        ReDim garrAreaFunction(5, 0)
        ' Errors go to ProcessError. An Ignore answer skips the failing statement; any other
        ' answer retries it.
        On Error GoTo BatchProcessError
        If FormOpen("Diagnostics") Then
            DisplayMessage("Please close Diagnostics window before starting Batch.", vbOKOnly, "Attention")
            Exit Sub
        End If
        For initial_point_intensity = 0 To lstBatchContents.Items.Count - 1
            If lstBatchContents.GetSelected(initial_point_intensity) Then
                'Instructs macro to run selected files
                RunIndex = RunIndex + 1
                State.TestParameterFile = Compatibility.VB6.GetItemString(lstBatchContents, initial_point_intensity)

                ' The log is named from the parameter file's base name plus ".log" while that
                ' entry runs, then set back to IBIS.log.
                State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
                lblbatfile.Text = FormatCaption("File :", State.TestBatFile, 35)
                FilePath = My.Computer.FileSystem.GetParentPath(State.TestParameterFile)

                ' Entries whose folder does not exist are skipped entirely. For the others, the
                ' current directory and SoftwareDataFolder follow each entry, so after the run
                ' they point to the last processed entry's folder.
                If My.Computer.FileSystem.DirectoryExists(FilePath) Then
                    My.Computer.FileSystem.CurrentDirectory = FilePath
                    Setup.SoftwareDataFolder = My.Computer.FileSystem.CurrentDirectory
                    ' The last three characters are upper-cased, so ".afn" and ".AFN" both match.
                    ' fmode keeps the type of the last data file merged, and that type alone
                    ' decides what is saved after the loop.
                    If UCase(VB.Right(State.TestParameterFile, 3)) = "AFN" Or UCase(VB.Right(State.TestParameterFile, 3)) = "TXT" Or UCase(VB.Right(State.TestParameterFile, 3)) = "DAT" Then
                        ' The instrument timer stays disabled while the file is read and merged,
                        ' and is enabled again once this entry's data is in.
                        InstrumentTimer("Disabled")
                        fmode = UCase(VB.Right(State.TestParameterFile, 3))
                        ' Only the first AFN/TXT/DAT item copies its header into column 0. Later
                        ' files add data rows only.
                        If UBound(garrAreaFunction, 2) = 0 Then 'Use this definition only for first test file
                            ReadArray2FromFile(garrLayout, State.TestParameterFile, True)
                            'redefine the area function array here, because ReadArray2FromFile sub does not work with garrAreaFunction() array
                            garrAreaFunction(0, 0) = garrLayout(0, 0)
                            garrAreaFunction(1, 0) = garrLayout(1, 0)
                            garrAreaFunction(2, 0) = garrLayout(2, 0)
                            garrAreaFunction(3, 0) = garrLayout(3, 0)
                            garrAreaFunction(4, 0) = garrLayout(4, 0)
                            garrAreaFunction(5, 0) = garrLayout(5, 0)

                        Else
                            ReadArray2FromFile(garrLayout, State.TestParameterFile, False)

                        End If
                        ' Column 0 of garrLayout is the header, so records start at 1. Each record
                        ' becomes a new column of garrAreaFunction. Example: a first file with 3
                        ' records grows UBound to 3, and a second with 2 grows it to 5.
                        For i = 1 To UBound(garrLayout, 2)  ' create a new holder for each indenter (row)
                            ' ReDim Preserve can only resize the last dimension, which is why
                            ' records are indexed by the second subscript and the six fields by
                            ' the first.
                            ReDim Preserve garrAreaFunction(5, UBound(garrAreaFunction, 2) + 1)
                            garrAreaFunction(0, UBound(garrAreaFunction, 2)) = garrLayout(0, i)
                            garrAreaFunction(1, UBound(garrAreaFunction, 2)) = garrLayout(1, i)
                            garrAreaFunction(2, UBound(garrAreaFunction, 2)) = garrLayout(2, i)
                            garrAreaFunction(3, UBound(garrAreaFunction, 2)) = garrLayout(3, i)
                            garrAreaFunction(4, UBound(garrAreaFunction, 2)) = garrLayout(4, i)
                            garrAreaFunction(5, UBound(garrAreaFunction, 2)) = garrLayout(5, i)
                        Next i

                        If fmode = "AFN" Then
                            ' Takes the first ':' subfield of the fourth ';' field in this file's
                            ' header (column 0). Only positive values below the running minimum
                            ' count, and the minimum starts at 1000, so values of 1000 or more are
                            ' never written. Example: files giving 2.5 then 0.8 leave "0.800" in
                            ' the merged header.
                            arealoadtemp = Val(ReadRecord(ReadRecord(CStr(garrLayout(0, 0)), 4, ";"), 1, ":"))
                            If arealoadtemp < arealoadtotal And arealoadtemp > 0 Then
                                arealoadtotal = arealoadtemp
                                garrAreaFunction(0, 0) = WriteRecord(CStr(garrAreaFunction(0, 0)), Compatibility.VB6.Format(arealoadtotal, "###0.000"), 4, ";") ' arealoadtotal stores the smallest area function value in the array
                            End If
                        End If
                        InstrumentTimer("Enabled")
                    End If

                    ' Checked after the data block using the same file name, so only one of the
                    ' extension branches acts on each entry.
                    If UCase(VB.Right(State.TestParameterFile, 3)) = "TST" Then
                        ' The delay applies only when this is the first selected entry and review
                        ' mode is off. If the first selected entry is a data file, a later TST
                        ' file gets no delay.
                        If RunIndex = 0 And chkReview.Checked = False Then   'if run from the beginning
                            InstrumentTimer("Disabled")
                            LogActivity("Starting batch listing: " & Today & "," & TimeOfDay, False, True, False, State.LogTextColour)
                            'start delay
                            If txtDefaultBatchDelay.Text <> "00:00:00" And Trim(txtDefaultBatchDelay.Text) <> "" Then
                                LogActivity("Waiting for Batch start delay time " & txtDefaultBatchDelay.Text & " to expire...", False, True, False, State.LogTextColour)
                                ' Converts h:m:s to seconds. Example: "01:30:15" gives 3600 + 1800
                                ' + 15 = 5415.
                                Delay = Hour(TimeValue(txtDefaultBatchDelay.Text)) * 60 * 60 + Minute(TimeValue(txtDefaultBatchDelay.Text)) * 60 + Second(TimeValue(txtDefaultBatchDelay.Text))
                                j = Delay
                                If Delay <> 0 Then
                                    ShowProgress(0, j, Delay, 0, 0, "Start Delay", "Waiting for start delay time : " & txtDefaultBatchDelay.Text, "", False)

                                    ' Counts down one second at a time. DoEvents lets a Stop click
                                    ' set gblUserCancelled, which ends the wait early.
                                    Do While j > 0
                                        Wait(1)
                                        j = j - 1
                                        ShowProgress(0, j, Delay, 0, 0, "Start Delay", "Time to wait : " & hms(j), "", False)
                                        System.Windows.Forms.Application.DoEvents()
                                        If gblUserCancelled Then Exit Do
                                    Loop
                                    ' Stop sets both flags. Yes clears the process flag so the
                                    ' tests still run; No leaves it set, so the test is skipped
                                    ' and the loop exits at its bottom check. The user flag is
                                    ' cleared either way, so the check before the test passes.
                                    If gblUserCancelled Then
                                        Value = DisplayMessage("Proceed with test now?", MsgBoxStyle.YesNo, "Start delay cancelled")
                                        If Value = MsgBoxResult.Yes Then
                                            gblProcessCancelled = False
                                        Else
                                            LogActivity("Test cancelled.", False, True, False, State.LogTextColour)
                                            gblProcessCancelled = True
                                        End If
                                        gblUserCancelled = False
                                    End If
                                    ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
                                End If

                            End If
                            InstrumentTimer("Enabled")
                        End If

                        If gblProcessCancelled = False Then

                            ReadTestParameters(State.TestParameterFile, False)
                            State.TestIsCancelled = False
                            UpdateWindowCaptions()

                            ' If the user-cancel flag is set at this point, the batch ends without
                            ' running this entry, and the flag is cleared.
                            If gblUserCancelled = False Then
                                frmStatic.Show()
                                frmStatic.Activate()
                                frmStatic.Refresh()
                                ' The handlers are called directly with a Nothing sender.
                                ' frmStatic is closed as soon as they return, so each entry's work
                                ' must finish inside these calls before the next entry starts.
                                If chkReview.Checked Then
                                    frmStatic.cmdTabPosition_Click(Nothing, New System.EventArgs())
                                    frmStatic.cmdReview_Click(Nothing, New System.EventArgs())
                                Else
                                    frmStatic.cmdTabAcquisition_Click(Nothing, New System.EventArgs())
                                    frmStatic.cmdStaticTest_Click(Nothing, New System.EventArgs())
                                End If

                                frmStatic.Enabled = True
                                Me.Activate()
                                frmStatic.Close()
                                LogActivity("File: " & State.TestParameterFile & " closed.", False, False, False, State.LogTextColour)
                                State.TestParameterFile = ""
                                State.TestLogFile = "IBIS.log"
                                UpdateWindowCaptions()

                                ' A return code containing the cancel text, or the test's own
                                ' cancel flag, ends the batch after logging the code.
                                If InStr(State.TestReturnCode, "Cancelled by user.") <> 0 Or State.TestIsCancelled = True Then
                                    LogActivity(State.TestReturnCode, False, False, False, State.LogTextColour)
                                    Exit For
                                End If
                            Else
                                gblUserCancelled = False
                                Exit For
                            End If
                        End If
                    End If


                    ' SCN entries are not run. The scan and log names are set, a message points to
                    ' the Manual window, and the batch ends at this entry.
                    If UCase(VB.Right(State.TestParameterFile, 3)) = "SCN" Then
                        ReDim ScanArray(30, 0)
                        ResetScanFileArray()
                        State.TestScanFile = Compatibility.VB6.GetItemString(lstBatchContents, initial_point_intensity)

                        State.TestLogFile = GetBaseName(State.TestScanFile, ".") & ".log"
                        MsgBox("Combination of scan files is done by opening" & vbCrLf & "multiple SCN files in the Manual window.", MsgBoxStyle.OkOnly, "Message")
                        Exit For
                    End If
                End If
            End If

            ' Checked after every list item, selected or not, so a cancel set anywhere above stops
            ' the loop.
            If gblProcessCancelled Then Exit For
        Next

        ' Saving needs UBound > 1, which means at least two merged records. Example: a single file
        ' with one record leaves UBound = 1, and nothing is written.
        If fmode = "AFN" Then
            If UBound(garrAreaFunction, 2) > 1 Then
                FormatAreaFunctionArray("A")
                ' The tip radius is recalculated only for these named indenter types.
                If Test.IndenterType = "Berkovich" Or Test.IndenterType = "Cube" Or Test.IndenterType = "Vickers" Or Test.IndenterType = "Cube45" Then
                    RecalcTipRadius(False, False)
                End If
                ' Without a batch file the output is ibis.afn; otherwise it takes the batch file's
                ' base name with ".afn".
                If State.TestBatFile = "" Then
                    Test.AreaFunctionFile = "ibis.afn"
                Else
                    Test.AreaFunctionFile = GetBaseName(State.TestBatFile, ".") & ".afn"
                End If

                SaveArray2ToFile(garrAreaFunction, Test.AreaFunctionFile, False)

                DisplayMessage("Area function file: " & Test.AreaFunctionFile & " saved.", MsgBoxStyle.OkOnly, "Attention")
                State.TestBatchMessage = "Area function file: " & Test.AreaFunctionFile & " saved."
            End If
            State.TestParameterFile = ""
            State.TestLogFile = "IBIS.log"
        End If
        If fmode = "TXT" Then
            If UBound(garrAreaFunction, 2) > 1 Then
                If State.TestBatFile = "" Then
                    FilePath = "ibis.txt"
                Else
                    ' Replaces the last three characters of the batch name with "txt". Example:
                    ' "run1.lst" becomes "run1.txt".
                    FilePath = Mid(State.TestBatFile, 1, Len(State.TestBatFile) - 3) & "txt"
                End If
                ' Only the TXT export is sorted before saving; the AFN output is prepared with
                ' FormatAreaFunctionArray instead.
                ArraySort(garrAreaFunction, 1, True)
                SaveArray2ToFile(garrAreaFunction, FilePath, False)
                DisplayMessage("Export file: " & FilePath & " saved.", MsgBoxStyle.OkOnly, "Attention")
                State.TestBatchMessage = "Export file: " & FilePath & " saved."
            End If
            State.TestParameterFile = ""
            State.TestLogFile = "IBIS.log"
        End If
        ' Batch mode is cleared and the batch message logged only on this normal path; the message
        ' is empty when nothing was saved.
        State.TestBatchMode = False
        cmdClose.Focus()
        LogActivity(State.TestBatchMessage, False, False, False, State.LogTextColour)

        Exit Sub

BatchProcessError:
        Temp = ProcessError(Err.Number, Err.Description, Err.Source, "Batch Processing")
        If Temp = MsgBoxResult.Ignore Then Resume Next
        Resume
	End Sub
	
	''' <summary>
	''' Writes every list entry to a .lst file, one per line, whether selected or not. The stored
	''' batch name is made relative to the current directory. If any step fails, the earlier name is
	''' restored and the error is shown.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim tstfn As String
        Dim index As Integer
        Dim previousBatFile As String = State.TestBatFile
        On Error GoTo BatchSaveError
        gblProcessCancelled = False

        tstfn = SaveDiskFile("Batch Files (*.lst)|*.lst", GetFileName(State.TestBatFile), False, False)
        If tstfn <> "" Then
            ' The relative name works for opening the file because the writer below resolves it
            ' against the same current directory.
            State.TestBatFile = GetRelativePath(tstfn, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(tstfn)
            Dim TextFileChannel As System.IO.StreamWriter
            ' The False append argument makes the writer overwrite an existing file instead of
            ' adding to it.
            TextFileChannel = My.Computer.FileSystem.OpenTextFileWriter(State.TestBatFile, False)
            Setup.SoftwareDataFolder = CurDir()
            For index = 0 To lstBatchContents.Items.Count - 1
                TextFileChannel.WriteLine(Compatibility.VB6.GetItemString(lstBatchContents, index))
            Next
            lblbatfile.Text = FormatCaption("File:", State.TestBatFile, 35)
            TextFileChannel.Close()
            TextFileChannel = Nothing
            cmdRun.Enabled = True
        Else

        End If
        cmdClose.Focus()
        UpdateWindowCaptions()
        Exit Sub
BatchSaveError:
        State.TestBatFile = previousBatFile
        DisplayMessage("Batch file could not be saved: " & Err.Description, MsgBoxStyle.OkOnly, "Attention")
        UpdateWindowCaptions()
	End Sub
	
	''' <summary>
	''' Selects every entry so Run processes the whole list, or reports an empty list.
	''' </summary>
	Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
        Dim row As Integer
        Dim Temp As Single
		
		On Error GoTo cmdSelectAllError
		row = 0
		If lstBatchContents.Items.Count > 0 Then
			
			For row = 0 To lstBatchContents.Items.Count - 1
				lstBatchContents.SetSelected(row, True)
			Next 
		Else
			DisplayMessage("No data files found", MsgBoxStyle.OkOnly, "Attention")
		End If
		
		Exit Sub
		
cmdSelectAllError: 
		Temp = ProcessError(Err.Number, Err.Description, Err.Source, "Select All")
		If Temp = MsgBoxResult.Ignore Then Resume Next
		Resume 
	End Sub
	
	''' <summary>
	''' Sets both flags. The run loop reads them during the start-delay countdown and after each
	''' entry.
	''' </summary>
	Private Sub cmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStop.Click
		gblProcessCancelled = True
		gblUserCancelled = True
	End Sub
	
	''' <summary>
	''' Follows the folder browser by making its folder current, reapplying the program-key file
	''' filter and refreshing the file list there.
	''' </summary>
	Private Sub dirParFolders_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dirParFolders.Change
		My.Computer.FileSystem.CurrentDirectory = dirParFolders.Path
		If (State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version") Then
			lstParFiles.Pattern = "*.afn;*.txt"
		Else
			lstParFiles.Pattern = "*.tst;*.afn;*.dat;*.txt;*.scn"
		End If
        lstParFiles.Path = CurDir()
        lstParFiles.Refresh()
    End Sub

    ''' <summary>
    ''' Lets the caption label drag the form. Dividing by &amp;H100000 maps MouseButtons.Left to 1,
    ''' which matches the VB6 LeftButton constant. Releasing capture and sending WM_NCLBUTTONDOWN
    ''' with HTCAPTION makes Windows treat the drag as a title-bar drag.
    ''' </summary>
    Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
        Dim Button As Integer = CInt(eventArgs.Button) \ &H100000
        Dim Shift As Integer = CInt(System.Windows.Forms.Control.ModifierKeys) \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        If Button = Compatibility.VB6.MouseButtonConstants.LeftButton Then
            Dim sendResult As Integer
            ReleaseCapture()
            sendResult = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If

    End Sub

    ''' <summary>
    ''' For an unparseable time, setting e.Cancel keeps focus in the box while a tooltip stays up
    ''' for 5 seconds.
    ''' </summary>
    Private Sub txtDefaultBatchDelay_TypeValidationCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.TypeValidationEventArgs) Handles txtDefaultBatchDelay.TypeValidationCompleted
        If Not e.IsValidInput Then
            ToolTip1.Show("Invalid time. Please change the value.", txtDefaultBatchDelay, 5000)
            e.Cancel = True

        End If
    End Sub

    ''' <summary>
    ''' A rejected keystroke shows the expected format for 2 seconds.
    ''' </summary>
    Private Sub txtDefaultBatchDelay_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles txtDefaultBatchDelay.MaskInputRejected
        ToolTip1.Show("Enter hours:mins:secs", txtDefaultBatchDelay, 2000)
    End Sub

    ''' <summary>
    ''' Any key press hides whichever tooltip is showing, so the hint does not linger while the user
    ''' types.
    ''' </summary>
    Private Sub txtDefaultBatchDelay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultBatchDelay.KeyDown
        ToolTip1.Hide(txtDefaultBatchDelay)
    End Sub
End Class
