' Loads, averages and plots dynamic scan data on the form, and lets the user pick the area
' function and reference scan files that the calculations use. Opening goes from cmdOpen_Click
' through OpenDynamicScanFile, which reads one or several scan files into the shared garrScanData
' array and, for several files, averages them before computing derived quantities. The reference
' file is read into garrScanRefData, and PlotScanData draws either array on Plot0. Settings pass
' through the shared Test and State structures. The instrument timer is turned off while files
' load and is turned back on afterwards only when no Analysis, Modelling or Theory form is open.
Option Strict Off
Option Explicit On
Imports NationalInstruments.DAQmx
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmDynamic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one row of the loaded scan array against another on Plot0; the option button that is
    ''' checked picks the two rows and the X axis range, and chkReference picks whether
    ''' garrScanRefData or garrScanData is plotted.
    ''' </summary>
    Private Sub PlotScanData(ByVal PlotNumber As Integer)
        '****************************************************************************************************
        'Purpose: This subroutine sets up the contents of a chart and then calls
        '         the required high-level routine to plot the contents to the
        '         specified image using oscilloscope controls.
        'Inputs : PlotNumber          Integer   - Number of chart to plot
        'Outputs: None
        'Assumes: None
        '****************************************************************************************************
        Dim PlotContents As Short
        Dim FoundAt As Integer
        Dim FoundString As String
        Dim XData As Integer
        Dim YData As Integer
        Dim KeepWaveform As Boolean
        Dim Success As Boolean
        Dim XTitle As String
        Dim YTitle As String

        'If the chart is visible
        If Plot0.Visible = True Then
            Plot0.PlotSettingsDefault()

            'Set up default plot settings
            With Plot0
                ' The option tests are not exclusive, so if several were checked the last one
                ' tested would win; if none is checked XData and YData stay at their default 0 and
                ' row 0 is plotted against itself.
                If optForce.Checked = True Then
                    ' Time-domain plots show one period of the oscillation, so the X range is
                    ' 1/frequency; for example a maximum frequency of 50 gives an X axis from 0 to
                    ' 0.02. A zero frequency falls back to a range of 1 to avoid dividing by zero.
                    If Test.OscillateMaxFrequency <> 0 Then
                        Plot0.XAxisMax = 1 / Test.OscillateMaxFrequency
                    Else
                        Plot0.XAxisMax = 1
                    End If
                    Plot0.XAxisMin = 0
                    XData = 0 : YData = 1
                    Plot0.Points = False
                End If
                If optDepth.Checked = True Then
                    If Test.OscillateMaxFrequency <> 0 Then
                        Plot0.XAxisMax = 1 / Test.OscillateMaxFrequency
                    Else
                        Plot0.XAxisMax = 1
                    End If
                    Plot0.XAxisMin = 0
                    XData = 0 : YData = 2
                    Plot0.Points = False
                End If
                ' Frequency-domain plots run from 0 to the maximum scan frequency, and each pair
                ' of options shares the same X row but uses a different Y row.
                If optAmpF.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 3 : YData = 4
                    Plot0.Points = False
                End If
                If optAmph.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 3 : YData = 5
                    Plot0.Points = False
                End If
                ' From here on the spectra are drawn with points marked, unlike the time-domain
                ' traces above.
                If optTFReal.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 6 : YData = 7
                    Plot0.Points = True
                End If
                If optTFImag.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 6 : YData = 8
                    Plot0.Points = True
                End If
                If optTFMp.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 9 : YData = 10
                    Plot0.Points = True
                End If
                If optTanD.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 9 : YData = 11
                    Plot0.Points = True
                End If
                If optViscosity.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 12 : YData = 13
                    Plot0.Points = True
                End If
                If optCoherence.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 12 : YData = 14
                    Plot0.Points = True
                End If
                If optEStorage.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 15 : YData = 16
                    Plot0.Points = True
                End If
                If optELoss.Checked = True Then
                    Plot0.XAxisMax = Test.OscillateMaxFrequency
                    Plot0.XAxisMin = 0
                    XData = 15 : YData = 17
                    Plot0.Points = True
                End If
                If optCommand.Checked = True Then
                    ' The command waveform uses the minimum rather than the maximum frequency for
                    ' its one-period range, again with a fallback of 1 when that frequency is
                    ' zero.
                    If Test.OscillateMinFrequency <> 0 Then
                        Plot0.XAxisMax = 1 / Test.OscillateMinFrequency
                    Else
                        Plot0.XAxisMax = 1
                    End If
                    XData = 21 : YData = 22
                    Plot0.XAxisMin = 0
                    Plot0.Points = False
                End If
                If optCMDMag.Checked = True Then
                    ' The X range is the minimum frequency scaled by field 3 of the ';'-separated
                    ' header in garrWaveForm(0); Val gives 0 for text that is not numeric, which
                    ' would give a zero-width axis.
                    Plot0.XAxisMax = Test.OscillateMinFrequency * Val(ReadRecord(garrWaveForm(0), 3, ";"))
                    Plot0.XAxisMin = 0
                    XData = 24 : YData = 25
                    Plot0.Points = True
                End If

                ' These settings are applied after the option blocks, so lines are always on,
                ' while the Points value chosen above is kept.
                Plot0.chkLines.Checked = True
                Plot0.chkPoints.Checked = False
                Plot0.Lines = True

                ' The column 0 entries of the chosen X and Y rows are passed as the two strings,
                ' so both arrays are expected to hold their row labels in column 0.
                If chkReference.Checked = True Then
                    'Prepare the chart for the optional reference data
                    PreparePlotData(0, garrScanRefData, CType(garrScanRefData(XData, 0), String), CType(garrScanRefData(YData, 0), String), True, "All")
                Else
                    PreparePlotData(0, garrScanData, CType(garrScanData(XData, 0), String), CType(garrScanData(YData, 0), String), True, "All")
                End If

                ShowPlotData(0, False, True, True, True)

                ' The data window gets a header built from the axis titles Plot0 holds after
                ' plotting, followed by the results message.
                frmData.txtData.Text = "No. " & Plot0.XAxisTitle & "," & Plot0.YAxisTitle & vbCrLf & State.Msg_ResultsMessage

            End With
        End If
    End Sub


    ''' <summary>
    ''' The button is disabled while the file dialog is open so a second click cannot start another
    ''' browse.
    ''' </summary>
    Private Sub cmdBrowseAreaFunctionFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseAreaFunctionFile.Click
        '****************************************************************************************************
        'Purpose: This procedure allows the user to set the path of the Area Function file
        '****************************************************************************************************
        Dim InitialFileName As String
        Dim InitialDirName As String
        Dim AreaFunctionFile As String
        cmdBrowseAreaFunctionFile.Enabled = False
        ' An existing file sets the dialog's starting folder through GetRelativePath; if no file
        ' is set or the file is missing, the current directory is used instead.
        If Test.AreaFunctionFile <> "" And My.Computer.FileSystem.FileExists(Test.AreaFunctionFile) Then
            InitialDirName = GetRelativePath(Test.AreaFunctionFile, My.Computer.FileSystem.CurrentDirectory)
        Else
            InitialDirName = My.Computer.FileSystem.CurrentDirectory
        End If
        AreaFunctionFile = OpenDiskFile("Area function file (*.afn)|*.afn", Test.AreaFunctionFile, InitialDirName, True, True)
        ' An empty result from the dialog skips loading, so the current area function stays in
        ' place.
        If AreaFunctionFile <> "" Then
            If OpenAreaFunctionFile(AreaFunctionFile) = True Then
            End If
        End If

        ' The caption is refreshed from Test.AreaFunctionFile whether or not loading happened, so
        ' a cancelled or failed browse still shows the file name held before.
        txtAreaFunctionFile.Text = Test.AreaFunctionFile
        txtAreaFunctionFile.Text = FormatCaption("", Test.AreaFunctionFile, 40)

        cmdBrowseAreaFunctionFile.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns True for an empty name, meaning no area function is required, or when the file was
    ''' read and checked; otherwise returns False.
    ''' </summary>
    Public Function OpenAreaFunctionFile(ByVal Filename As String) As Boolean
        '****************************************************************************************************
        'Purpose: This function returns a logical indicating whether the specified area function file was sucessfully read
        '****************************************************************************************************
        OpenAreaFunctionFile = False

        If Filename = "" Then
            OpenAreaFunctionFile = True
        Else
            ' Test.AreaFunctionFile is set to the path from GetRelativePath followed by the bare
            ' file name before the read, so it keeps the new name even if the read then fails.
            Test.AreaFunctionFile = GetRelativePath(Filename, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(Filename)
            txtAreaFunctionFile.Text = FormatCaption("", Test.AreaFunctionFile, 40)
            ' The version and type checks run only after garrAreaFunction has been filled
            ' successfully, because they work on its contents.
            If ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, True) = True Then
                CheckAFNVersion()
                CheckAFNType()
                OpenAreaFunctionFile = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Works like the area function browse; the variable name aside, the chosen file is a reference
    ''' scan (*.scn), and any problems are logged by OpenDynamicReferenceFile, so its return value
    ''' is ignored here.
    ''' </summary>
    Private Sub cmdBrowseDynamicReferenceFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseDynamicReferenceFile.Click
        '****************************************************************************************************
        'Purpose: This procedure allows the user to set the path of the dynamic reference file
        '****************************************************************************************************
        Dim PreampCalibrationFile As String
        Dim InitialDirName As String

        cmdBrowseDynamicReferenceFile.Enabled = False

        If Test.DynamicReferenceFile <> "" And My.Computer.FileSystem.FileExists(Test.DynamicReferenceFile) Then
            InitialDirName = GetRelativePath(Test.DynamicReferenceFile, My.Computer.FileSystem.CurrentDirectory)
        Else
            InitialDirName = My.Computer.FileSystem.CurrentDirectory
        End If
        PreampCalibrationFile = OpenDiskFile("Reference scan file (*.scn)|*.scn", Test.DynamicReferenceFile, InitialDirName, True, True)
        If PreampCalibrationFile <> "" Then
            OpenDynamicReferenceFile(PreampCalibrationFile)
        End If

        cmdBrowseDynamicReferenceFile.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns True whenever the file can be read, even when the reference transfer function inside
    ''' it is invalid; in that case only a warning is logged and the reference labels keep their old
    ''' values.
    ''' </summary>
    Public Function OpenDynamicReferenceFile(ByVal FileName As String) As Boolean
        '****************************************************************************************************
        'Purpose: This function returns a logical indicating whether the specified scan file was sucessfully read
        'Inputs: Filename
        '****************************************************************************************************

        'Set defaults
        OpenDynamicReferenceFile = False
        ' Reset to 31 rows and one column first, so a failed read does not leave the previous
        ' reference data in place.
        ReDim garrScanRefData(30, 0)

        'Set the Filename for saving as if necessary
        Test.DynamicReferenceFile = GetRelativePath(FileName, My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(FileName)

        If ReadArray2FromFile(garrScanRefData, Test.DynamicReferenceFile, False) = True Then
            ' At least one data column beyond the header column 0 is needed before the checks on
            ' column 1 below can be made.
            If UBound(garrScanRefData, 2) > 0 Then

                'Check for presence of a valid Reference Transfer Function
                If IsNumeric(garrScanRefData(9, 1)) And IsNumeric(garrScanRefData(19, 1)) Then
                    'If present read into the Test structure
                    Test.DynamicRefTransReal = Val(ReadRecord(garrScanRefData(0, 0), 9, ";"))
                    Test.DynamicRefTransImag = Val(ReadRecord(garrScanRefData(0, 0), 10, ";"))

                    'Enable as a reference
                    lblRefTransReal.Text = Test.DynamicRefTransReal
                    lblRefTransImag.Text = Test.DynamicRefTransImag
                    txtDynamicReferenceFile.Text = FormatCaption("", Test.DynamicReferenceFile, 40)
                Else
                    'Otherwise give the user a warning
                    LogActivity("Warning: Reference Transfer Function Problem.", False, False, False, Color.Red)
                End If
            Else
                'Otherwise give the user a warning
                LogActivity("Warning: Reference Transfer Function Problem.", False, False, False, Color.Red)
            End If
            OpenDynamicReferenceFile = True
        Else
            'Otherwise give the user a warning
            LogActivity("Warning: Reference File not found.", False, False, False, Color.Red)
        End If
    End Function

    ''' <summary>
    ''' Returns True when no check is needed (no reference file, or equalisation is off) or when the
    ''' reference matches the scan; a read failure or a mismatch shows a warning and returns False.
    ''' </summary>
    Public Function CheckReferenceFile(ByVal DynamicReferenceFile As String) As Boolean
        '****************************************************************************************************
        'Purpose: This routine opens the specified reference file and checks whether the conditions are
        '         compatible with those of the currently open dynamic scan. If not the user is informed and
        '         warned that the results may not be correctly convered.
        'Inputs : DynamicReferenceFile              String  - Name of dynamic reference file
        'Returns: CheckReferenceFile                Boolean - Whether reference file compatible with scan
        'Assumes: AreaFunction is not changed since reference function obtained
        '****************************************************************************************************
        Dim WaveType As String
        Dim Frequency As Single
        Dim Resolution As Single
        Dim NoPoints As Single
        Dim FoundAt As Integer
        Dim FoundString As String

        WaveType = ""
        Resolution = 0 : Frequency = 0 : NoPoints = 0
        CheckReferenceFile = False

        ' Compatibility matters only when the reference is used to equalise, so with chkEqualise
        ' cleared the check is skipped and the result is True.
        If DynamicReferenceFile <> "" And chkEqualise.Checked = True Then
            'Open the reference file
            If OpenDynamicReferenceFile(DynamicReferenceFile) = True Then

                ' The header fields 4, 6 and 7 go through CSng, which unlike Val throws on text
                ' that is not numeric.
                WaveType = ReadRecord(garrScanRefData(0, 0), 3, ";")
                Frequency = CSng(ReadRecord(garrScanRefData(0, 0), 4, ";"))
                Resolution = CSng(ReadRecord(garrScanRefData(0, 0), 6, ";"))
                NoPoints = CSng(ReadRecord(garrScanRefData(0, 0), 7, ";"))

                ' Check whether compatible with scan number
                If (WaveType <> Test.OscillateWaveType) Then
                    DisplayMessage("Wave type of reference file is incompatible with scan conditions.", 0, "Warning") ' vbOKOnly
                ElseIf (Frequency <> Test.OscillateMaxFrequency) Then
                    DisplayMessage("Frequency of reference file is incompatible with scan conditions.", 0, "Warning") ' vbOKOnly
                ElseIf (NoPoints <> Test.OscillateResolution) Then
                    DisplayMessage("Resolution of reference file is incompatible with scan conditions.", 0, "Warning") ' vbOKOnly
                Else
                    CheckReferenceFile = True
                End If
            Else
                DisplayMessage("Reference File not found.", 0, "Warning")
            End If
        Else
            CheckReferenceFile = True
        End If
    End Function

    ''' <summary>
    ''' The instrument timer is stopped before the file dialog and load so it cannot act on the
    ''' shared arrays while they are replaced.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
        '****************************************************************************************************
        'Purpose: This routine prompts the user to select a scan file. 
        '         The parameters of this file are then read to define the subsequent setup.
        'Inputs : None.
        'Outputs: None.
        'Assumes: Nothing
        'Effects: Modification of user selected datafile fields
        '****************************************************************************************************
        Dim FilesOpened() As String

        InstrumentTimer("Disabled")
        Try
            ' One or more files may be selected; the array is passed on to OpenDynamicScanFile,
            ' which restarts the timer itself when it completes.
            FilesOpened = OpenDiskFiles("File (*.scn)|*.scn", State.TestScanFile, "", True, False)
            OpenDynamicScanFile(FilesOpened)
        Catch ex As Exception
            ReDim FilesOpened(0)
            DisplayMessage(ex.Message, 0, "Warning")
            ' On an error the timer is restarted under the same rule that OpenDynamicScanFile uses
            ' at its end.
            If Not (FormOpen("Analysis") Or FormOpen("Modelling") Or FormOpen("Theory")) Then InstrumentTimer("Enabled")
        End Try
    End Sub

    ''' <summary>
    ''' Two or more names make an average of the readable files, saved under a new numbered name. A
    ''' single non-empty name is read straight into garrScanData, and a single empty name reads
    ''' nothing. In all three cases the reference file is reloaded and the plot redrawn afterwards.
    ''' </summary>
    Public Function OpenDynamicScanFile(ByVal FilesOpened() As String) As Boolean
        '****************************************************************************************************
        'Purpose: Loads the currently selected Dynamic scan files into arrays so that the parameters
        '         can be examined and manipulated by the user.
        'Inputs : FilesOpened                       String() - Names of Dynamic data files
        'Outputs: OpenDynamicScanFile               Boolean - Whether the file was successfully opened
        'Assumes: Nothing
        'Effects: Modification of user selected datafile fields
        '****************************************************************************************************
        Dim FileNumber As Integer
        Dim NextScanFile As Integer
        Dim NextColumn As Integer
        Dim ProgressMessage As String
        Dim AddAverages As Boolean
        Dim FileCount As Integer
        Dim AverageNumber As Integer
        Dim TempScanParameters(,) As Object
        Dim i, N, NColumns1, NColumns2, NRows1, NRows2 As Integer
        Dim j As Short
        Dim k As Single
        Dim OldOscillateComment As Object

        ' UBound above zero means at least two entries, which is the averaging path.
        If UBound(FilesOpened) > 0 Then
            State.TestScanFile = ""
            State.TestLogFile = "IBIS.log"
            ProgressMessage = lblProgress.Text
            UpdateWindowCaptions()

            FileCount = 0
            State.NumberOfFilesRead = 0
            ' TempScanParameters is reused for each file; the ReDim Preserve below resizes
            ' garrScanData to the column count of each file as it is read.
            ReDim TempScanParameters(30, 0)
            ResetScanFileArray()

            For NextScanFile = 0 To UBound(FilesOpened)
                State.TestScanFile = FilesOpened(NextScanFile)
                State.TestLogFile = GetBaseName(State.TestScanFile, ".") & ".log"

                If My.Computer.FileSystem.FileExists(State.TestScanFile) Then
                    'Update the graphical status bar
                    ShowProgress(0, NextScanFile, UBound(FilesOpened), 0, 0, "Average dynamic data", "Reading " & State.TestScanFile, "", False)

                    'Open a scan file
                    If ReadScanParameters(State.TestScanFile, TempScanParameters, False) = True Then                          'Read Scan Parameters
                        FileCount = FileCount + 1                                  'Update counter of read files
                        ReDim Preserve garrScanData(30, UBound(TempScanParameters, 2))
                        ' The header and the non-averaged rows come only from the last file in the
                        ' list, and the comment gets the "Avg:" prefix only if it does not already
                        ' start with "Avg", so reopening an average does not stack prefixes.
                        If NextScanFile = UBound(FilesOpened) Then
                            garrScanData(0, 0) = TempScanParameters(0, 0)
                            'Modified to preserve the oscillate comment message
                            If Strings.Left(Test.OscillateComment, 3) <> "Avg" Then Test.OscillateComment = "Avg:" & Test.OscillateComment
                        End If
                        For NextColumn = 1 To UBound(TempScanParameters, 2)        'For each column
                            If NextScanFile = UBound(FilesOpened) Then             'The last file
                                garrScanData(0, NextColumn) = TempScanParameters(0, NextColumn)
                                garrScanData(1, NextColumn) = TempScanParameters(1, NextColumn)
                                garrScanData(2, NextColumn) = TempScanParameters(2, NextColumn)
                                garrScanData(3, NextColumn) = TempScanParameters(3, NextColumn)
                                garrScanData(4, NextColumn) = TempScanParameters(4, NextColumn)
                                garrScanData(5, NextColumn) = TempScanParameters(5, NextColumn)
                                garrScanData(18, NextColumn) = TempScanParameters(18, NextColumn)
                                garrScanData(19, NextColumn) = TempScanParameters(19, NextColumn)
                                garrScanData(20, NextColumn) = TempScanParameters(20, NextColumn)
                                garrScanData(21, NextColumn) = TempScanParameters(21, NextColumn)
                                garrScanData(22, NextColumn) = TempScanParameters(22, NextColumn)
                                garrScanData(23, NextColumn) = TempScanParameters(23, NextColumn)
                                garrScanData(24, NextColumn) = TempScanParameters(24, NextColumn)
                                garrScanData(25, NextColumn) = TempScanParameters(25, NextColumn)
                                garrScanData(26, NextColumn) = TempScanParameters(26, NextColumn)
                            End If
                            ' Rows 27 to 30 are summed across every file read; together with the
                            ' division below this gives the mean, for example values 1.0, 1.2 and
                            ' 1.1 from three files sum to 3.3 and divide to 1.1.
                            garrScanData(27, NextColumn) = garrScanData(27, NextColumn) + TempScanParameters(27, NextColumn) 'Cumulative Response 
                            garrScanData(28, NextColumn) = garrScanData(28, NextColumn) + TempScanParameters(28, NextColumn) 'Cumulative Response 
                            garrScanData(29, NextColumn) = garrScanData(29, NextColumn) + TempScanParameters(29, NextColumn) 'Cumulative Response 
                            garrScanData(30, NextColumn) = garrScanData(30, NextColumn) + TempScanParameters(30, NextColumn) 'Cumulative Response 
                        Next NextColumn
                    End If
                Else
                End If
            Next NextScanFile

            'Calculate the average value if required
            If FileCount > 1 Then
                For NextColumn = 1 To UBound(garrScanData, 2)
                    garrScanData(27, NextColumn) = garrScanData(27, NextColumn) / FileCount
                    garrScanData(28, NextColumn) = garrScanData(28, NextColumn) / FileCount
                    garrScanData(29, NextColumn) = garrScanData(29, NextColumn) / FileCount
                    garrScanData(30, NextColumn) = garrScanData(30, NextColumn) / FileCount
                Next NextColumn
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            lblProgress.Text = "Calculating..."
            ' The transfer function, the optional equalisation and the derived quantities are
            ' computed after averaging, so they use the averaged responses rather than those of
            ' each file.
            TransferFunction(garrScanData, 27, 29, 6)
            If chkEqualise.Checked Then
                'Equalise the transfer function to maximise SNR
                Equalise(garrScanData, 27, 29, 6)
            End If
            CalculateQuantity(garrScanData, chkAreaCorrection.Checked)

            'Change filename to prevent overwrite of original scan on save
            Do While True
                State.TestScanFile = GetBaseName(State.TestScanFile, "_") & "_" & VB6.Format(FileNumber, "000") & ".scn"
                State.TestLogFile = GetBaseName(State.TestScanFile, ".") & ".log"
                If Not My.Computer.FileSystem.FileExists(State.TestScanFile) Then
                    ' The header update runs once the new name is set and before the optional
                    ' save, so a saved file holds the updated header.
                    UpdateScanHeader()

                    If chkAutoSave.Checked = True Then
                        SaveArray2ToFile(garrScanData, State.TestScanFile, False)
                        LogActivity("Average of " & FileCount & " Scans computed and saved: " & State.TestScanFile, False, False, False, State.LogTextColour)
                    Else
                        LogActivity("Average of " & FileCount & " Scans computed (not saved). " & State.TestScanFile, False, False, False, State.LogTextColour)
                    End If
                    Exit Do
                End If
                FileNumber = FileNumber + 1
                ' Stops after 999 attempts and logs the limit; in that case neither the header
                ' update nor the save happens.
                If FileNumber = 999 Then
                    LogActivity("File limit exceeded.", False, False, False, State.LogTextColour)
                    Exit Do
                End If
            Loop
            InitialiseFieldContents()
            UpdateWindowCaptions()
            lblProgress.Text = ProgressMessage
            ' DoEvents lets the restored progress text and field contents repaint before the
            ' cursor is reset.
            System.Windows.Forms.Application.DoEvents()

            'Update the graphical status bar
            ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ElseIf FilesOpened(0) <> "" Then
            ' A single file skips averaging and the transfer function and quantity calculation
            ' above; it is read into garrScanData as stored.
            If ReadScanParameters(FilesOpened(0), garrScanData, False) = True Then
                UpdateWindowCaptions()
                InitialiseFieldContents()
            Else
            End If
        Else
        End If

        'Open the reference file if present
        If Test.DynamicReferenceFile <> "" Then OpenDynamicReferenceFile(Test.DynamicReferenceFile)

        ' The plot is redrawn even when nothing new was read, showing whatever garrScanData or
        ' garrScanRefData now holds.
        PlotScanData(0)

        ' The timer stays off while an Analysis, Modelling or Theory form is open.
        If FormOpen("Analysis") Or FormOpen("Modelling") Or FormOpen("Theory") Then
        Else
            InstrumentTimer("Enabled")
        End If
    End Function


End Class
