' Manages numbered test data series (base.000 to base.999, each with optional sample files
' base.NNN_000 to base.NNN_999) and test script files. CopyTestDataFile first counts a series with
' CountTestDataFile, then copies every numbered file and its samples to a new base name, stamping
' each copy's first record with its own name. ReadTestDataFile loads the file named by
' State.TestDataFile into the shared garrReadData array and makes sure its first record starts
' with a TD tag. LoadScriptFile either writes a loading and unloading script from the Test
' acquisition settings or reads an existing script back into those settings, and returns the
' script's line count.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_FileIO

    ''' <summary>
    ''' Returns False only when Verbose is set and the user declines the copy; otherwise True,
    ''' including when the source has no data files. gblProcessCancelled is cleared on entry and set
    ''' on decline, so callers can check either.
    ''' </summary>
    Public Function CopyTestDataFile(ByVal SourceSeries As String, ByVal TargetSeries As String, ByRef Verbose As Boolean) As Boolean
        Dim response As Short
        Dim SourceDataFile As String 'Name for source of data file
        Dim TargetDataFile As String 'Name for target of data file
        Dim ArrayFile As String 'Name of output array file
        Dim lastfilenumber As String 'ByRef variable to number of last test data file
        Dim sourcesample As String 'Name of source test file
        Dim targetsample As String 'Name of target test file
        Dim sampleDataFile As String 'Name of source sample data file
        Dim targetsampleDataFile As String 'Name of target sample data file
        Dim DeleteFilesWildCard As String 'Pattern of target files to delete
        Dim continueok As Boolean

        Dim n As Short
        Dim NLoops As Short
        Dim i As Integer
        Dim TotFiles As Single
        Dim NFiles As Single

        Dim LogString As String

        LogString = ""
        n = 0
        NLoops = 0
        NFiles = 0.0#
        gblProcessCancelled = False

        ' The suffix is always three digits, e.g. n = 7 gives base.007, so usable numbers run from
        ' 0 to 999.
        SourceDataFile = GetBaseName(SourceSeries, ".") & "." & VB6.Format(CStr(n), "000")
        ArrayFile = GetBaseName(SourceSeries, ".") & ".log"
        sourcesample = GetBaseName(SourceSeries, ".") & ".tst"
        TargetDataFile = GetBaseName(TargetSeries, ".") & "." & VB6.Format(CStr(n), "000")
        ArrayFile = GetBaseName(TargetSeries, ".") & ".log"
        targetsample = GetBaseName(TargetSeries, ".") & ".tst"
        ' The wildcard matches every extension under the target base name, but the loop below
        ' deletes only the numbered data and sample files.
        DeleteFilesWildCard = GetBaseName(TargetSeries, ".") & ".*"

        'Check that data file exists
        continueok = True
        ' All 1000 numbers are scanned, so gaps are allowed; n receives the highest number found
        ' but is reset to 0 before copying starts.
        NLoops = CountTestDataFile(SourceSeries, lastfilenumber)
        n = CShort(lastfilenumber)

        ' NFiles is the count, not the last number: base.000, base.002 and base.005 give 3.
        NFiles = CInt(NLoops)
        If NFiles = 0 Then
            'Nothing to copy
        Else
            If Verbose Then
                ' Only Verbose callers are asked; the answer is compared with MsgBoxResult.No, and
                ' any other answer goes ahead with the copy.
                response = DisplayMessage("Copy " & CStr(NFiles) & " data files also ?", 4, "Attention")
                If response = MsgBoxResult.No Then
                    gblProcessCancelled = True
                    continueok = False
                End If
            End If

            If Not gblProcessCancelled Then
                ShowProgress(0, 0, NFiles, 0, 0, "Copying...", "", "", False)

                n = 0
                TotFiles = 0.0#
                ' This handler stays in force to the end of the function, so a failed delete,
                ' copy, read or save moves on to the next statement instead of stopping the
                ' series.
                On Error Resume Next
                ' The target's numbered data files and their samples (base.004, base.004_012) go to
                ' the recycle bin before copying. This way no file from a longer target series can
                ' survive among the new copies. A target of the source's own base name keeps them,
                ' as they are the files copied from.
                If StrComp(GetBaseName(SourceSeries, "."), GetBaseName(TargetSeries, "."), CompareMethod.Text) <> 0 Then
                    For Each OldFile As String In My.Computer.FileSystem.GetFiles(CurDir(), FileIO.SearchOption.SearchTopLevelOnly, DeleteFilesWildCard)
                        ' Each # matches one digit, so base.004 and base.004_012 are removed while
                        ' base.log and base.tst stay.
                        If OldFile Like "*.###" Or OldFile Like "*.###_###" Then My.Computer.FileSystem.DeleteFile(OldFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
                    Next
                End If

                n = 0
                ' Every number from 0 to 999 is tried rather than stopping at the count, so gaps
                ' in the source are kept: base.005 becomes new.005.
                Do
                    SourceDataFile = GetBaseName(SourceSeries, ".") & "." & VB6.Format(CStr(n), "000")
                    TargetDataFile = GetBaseName(TargetSeries, ".") & "." & VB6.Format(CStr(n), "000")
                    If My.Computer.FileSystem.FileExists(SourceDataFile) Then
                        TotFiles = TotFiles + 1.0#
                        ' True overwrites any target file of that name.
                        My.Computer.FileSystem.CopyFile(SourceDataFile, TargetDataFile, True)

                        ' Built from the target's base name and the same three-digit number, so
                        ' after the loop State.TestDataFile names the last file copied.
                        State.TestDataFile = GetBaseName(TargetDataFile, ".") & "." & VB6.Format(CStr(n), "000")
                        ' The copy is read from the target, so it must already exist; this
                        ' replaces whatever garrReadData held before.
                        ReadArray2FromFile(garrReadData, TargetDataFile, False)
                        ' Field 2 of the semicolon-separated first record is set to the new file
                        ' name, so each copy names itself rather than its source.
                        garrReadData(0, 0) = WriteRecord(CStr(garrReadData(0, 0)), State.TestDataFile, 2, ";")
                        SaveArray2ToFile(garrReadData, State.TestDataFile, False)

                        ShowProgress(0, TotFiles, n, 0, 0, "Copying...", SourceDataFile, "", False)

                        ' Up to 1000 samples per data file are probed one by one, so a missing
                        ' _003 does not hide _004; samples are copied as they are, with no record
                        ' rewrite.
                        For i = 0 To 999
                            sampleDataFile = SourceDataFile & "_" & VB6.Format(i, "000")
                            targetsampleDataFile = TargetDataFile & "_" & VB6.Format(i, "000")
                            If My.Computer.FileSystem.FileExists(sampleDataFile) Then
                                My.Computer.FileSystem.CopyFile(sampleDataFile, targetsampleDataFile, True)
                            End If
                        Next
                    End If
                    n = n + 1
                Loop While n <= 999
                ' State.TestDataFile is left naming the last target file.
                LogActivity(CStr(TotFiles) & " data files saved. ", False, False, False, State.LogTextColour)

                ' All-zero arguments clear the progress display.
                ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
            End If
        End If
        Return continueok
    End Function

    ''' <summary>
    ''' Loads the data from the current test data file
    ''' </summary>
    Public Function ReadTestDataFile(ByVal SourceFile As String, ByVal Verbose As Boolean) As Boolean
        ' Reads whatever file State.TestDataFile currently names, so a caller must set it first,
        ' as CopyTestDataFile does for its last copy.
        ReadArray2FromFile(garrReadData, State.TestDataFile, True)
        ' When field 1 of the first record is not TD, a TD field is put in front, e.g. "x;y"
        ' becomes "TD;x;y", shifting the other fields one place right; the change stays in memory
        ' and is not saved here.
        If ReadRecord(CStr(garrReadData(0, 0)), 1, ";") <> "TD" Then
            garrReadData(0, 0) = "TD;" + garrReadData(0, 0)
            ResetDataFileLabels()
        End If

        ' The result is always True.
        Return True 'Success
    End Function

    ''' <summary>
    ''' Returns how many of base.000 to base.999 exist; LastFileNumber gets the highest one found,
    ''' unpadded (e.g. "5" for base.005), and is left unchanged when none exist.
    ''' </summary>
    Public Function CountTestDataFile(ByVal SourceSeries As String, ByRef LastFileNumber As String) As Single
        Dim n As Single
        Dim NFiles As Single
        Dim DataFile As String 'Name for datafile for storing test values

        NFiles = 0.0#
        n = 0.0#
        Do
            DataFile = GetBaseName(SourceSeries, ".") & "." & VB6.Format(CStr(n), "000")
            If My.Computer.FileSystem.FileExists(DataFile) Then
                NFiles = NFiles + 1.0#
                LastFileNumber = CStr(n) 'Return the number of the last data file
            End If
            n = n + 1.0#
        Loop While n <= 999
        Return NFiles
    End Function

    ''' <summary>
    ''' Returns the number of lines written or read, or 0 when the script to read is missing.
    ''' </summary>
    Public Function LoadScriptFile(ByVal Script As String) As Single
        Dim k As Integer
        Dim kk As Single
        Dim NLoops As Single
        Dim output As System.IO.StreamReader
        Dim Fout As System.IO.StreamWriter
        Dim LogString As String
        Dim LoopPhase As String
        Dim LoopFactor As Single
        Dim UnloadFactor As Single
        Dim DisplacementOut As Single
        Dim LoadOut As Single
        Dim LoopHold As Single
        Dim i As Short
        Dim LoopTotal As Short
        Dim kks As Integer

        k = 0                   'Loop counter for axial
        kk = 0                'Loop counters for axial
        NLoops = 0
        LoopFactor = 0
        LogString = ""
        NLoops = 0

        ' Only this exact application-folder path is generated; any other path is read as an
        ' existing script.
        Select Case Script
            Case My.Application.Info.DirectoryPath & "\Ibis.scp"
                ' The file is overwritten, and the header counts as the first line, which is why
                ' NLoops starts at 1.
                Fout = My.Computer.FileSystem.OpenTextFileWriter(Script, False)
                Fout.WriteLine("Format of script is Label,Time,Load,Displacement")

                NLoops = 1
                ' k runs from 0 to N inclusive, giving N + 1 step lines; k = 0 writes the IC line
                ' with zero values.
                For k = 0 To Test.AcquisitionNumberOfIncrements
                    If k = 0 Then
                        LoopPhase = "IC"
                        DisplacementOut = 0
                        LoadOut = 0
                    Else
                        LoopPhase = "Loading"
                        ' LoopFactor is the fraction of the maximum reached at step k: with N = 4
                        ' and k = 2 it is 0.5 for Linear, 0.25 for Force (squared) and about 0.707
                        ' otherwise (square root).
                        If Test.AcquisitionProgression = "Linear" Then
                            LoopFactor = k / Test.AcquisitionNumberOfIncrements
                        ElseIf Test.AcquisitionControlMethod = "Force" Then
                            LoopFactor = (k / Test.AcquisitionNumberOfIncrements) ^ 2
                        Else
                            LoopFactor = Math.Sqrt(k / Test.AcquisitionNumberOfIncrements)
                        End If
                        ' Depth puts the factor in the load variable; Force and every other method
                        ' put it in displacement.
                        Select Case Test.AcquisitionControlMethod
                            Case "Force"
                                DisplacementOut = LoopFactor
                                LoadOut = 0
                            Case "Depth"
                                LoadOut = LoopFactor
                                DisplacementOut = 0
                            Case Else
                                DisplacementOut = LoopFactor
                                LoadOut = 0
                        End Select
                        ' A hold line is written before the step line at the last increment, and
                        ' at every increment when UnloadOnIncrements is set.
                        If k = Test.AcquisitionNumberOfIncrements Or (k > 0 And (Test.AcquisitionUnloadOnIncrements Or (LoopPhase = "Maximum" Or LoopPhase = "Partial Max"))) Then
                            ' No hold is written unless HoldAtMaximum is positive; both
                            ' PointsAtMaximum branches then write the same label and hold time.
                            If Test.AcquisitionHoldAtMaximum > 0 Then
                                If Test.AcquisitionPointsAtMaximum >= 1 Then
                                    LoopHold = Test.AcquisitionHoldAtMaximum
                                    NLoops = NLoops + 1
                                    If Test.AcquisitionPointsAtMaximum >= 1 Then
                                        If k > 0 And Test.AcquisitionUnloadOnIncrements Then
                                            LogString = "Partial Hold," & LoopHold & "," & DisplacementOut & "," & LoadOut
                                        End If
                                        ' At the last increment this assignment comes second, so
                                        ' Max Hold wins over Partial Hold.
                                        If k = Test.AcquisitionNumberOfIncrements Then
                                            LogString = "Max Hold," & LoopHold & "," & DisplacementOut & "," & LoadOut
                                        End If
                                    End If
                                    Fout.WriteLine(LogString)
                                Else
                                    NLoops = NLoops + 1
                                    If k > 0 And Test.AcquisitionUnloadOnIncrements Then
                                        LogString = "Partial Hold," & Test.AcquisitionHoldAtMaximum & "," & DisplacementOut & "," & LoadOut
                                    End If
                                    If k = Test.AcquisitionNumberOfIncrements Then
                                        LogString = "Max Hold," & Test.AcquisitionHoldAtMaximum & "," & DisplacementOut & "," & LoadOut
                                    End If
                                    Fout.WriteLine(LogString)
                                End If
                            End If
                            ' This relabels the step line written next; at the last increment
                            ' Maximum is set second and wins over Partial Max.
                            If k > 0 And Test.AcquisitionUnloadOnIncrements Then
                                LoopPhase = "Partial Max"
                            End If
                            If k = Test.AcquisitionNumberOfIncrements Then
                                LoopPhase = "Maximum"
                            End If
                        End If
                    End If
                    NLoops = NLoops + 1
                    ' Step lines carry 0 in the time column, while hold lines carry the hold time
                    ' there.
                    LogString = LoopPhase & ",0," & DisplacementOut & "," & LoadOut
                    Fout.WriteLine(LogString)

                    ' Unloading follows only a peak; with NumberOfDecrements at 0 the loop writes
                    ' nothing.
                    If LoopPhase = "Partial Max" Or LoopPhase = "Maximum" Then
                        For kks = 1 To Test.AcquisitionNumberOfDecrements
                            'Add loadcell values to displacement in case of combined force and displacement loadings
                            If Test.AcquisitionNumberOfDecrements > 1 Then
                                ' With D > 1 the factor falls evenly to PercentUnload/100: at 50%
                                ' and D = 2, kks = 1 gives 0.75 and kks = 2 gives 0.5; with D = 1
                                ' it goes straight to 0.5.
                                UnloadFactor = 1 - (1 - Test.AcquisitionPercentUnload / 100) / Test.AcquisitionNumberOfDecrements * kks
                            Else
                                UnloadFactor = Test.AcquisitionPercentUnload / 100
                            End If
                            If Test.AcquisitionControlMethod = "Force" Then
                                ' Unload lines write LoadOut before DisplacementOut, the reverse
                                ' of step lines, so for Force and Depth the value lands in the
                                ' same column as during loading.
                                LoadOut = UnloadFactor * LoopFactor
                                DisplacementOut = 0
                            Else
                                LoadOut = 0
                                DisplacementOut = UnloadFactor * LoopFactor
                            End If

                            NLoops = NLoops + 1
                            ' Only unloading after the final maximum is labelled Unloading, which
                            ' is the one label counted as a decrement when a script is read back.
                            If LoopPhase = "Partial Max" Then
                                LogString = "Partial Unload,0 ," & LoadOut & "," & DisplacementOut
                            End If
                            If LoopPhase = "Maximum" Then
                                LogString = "Unloading,0 ," & LoadOut & "," & DisplacementOut
                            End If
                            Fout.WriteLine(LogString)
                            ' The unload hold follows only the last decrement of each unloading
                            ' run.
                            If kks = Test.AcquisitionNumberOfDecrements Then
                                If Test.AcquisitionHoldAtMinimum > 0 Then
                                    If Test.AcquisitionPointsAtMinimum >= 1 Then
                                        LoopHold = Test.AcquisitionHoldAtMinimum
                                        NLoops = NLoops + 1
                                        If LoopPhase = "Partial Max" Then
                                            LogString = "Partial Unload Hold," & LoopHold & "," & LoadOut & "," & DisplacementOut
                                        End If
                                        If LoopPhase = "Maximum" Then
                                            LogString = "Unload Hold," & LoopHold & "," & LoadOut & "," & DisplacementOut
                                        End If
                                        Fout.WriteLine(LogString)
                                    Else
                                        NLoops = NLoops + 1
                                        If LoopPhase = "Partial Max" Then
                                            LogString = "Partial Unload Hold," & Test.AcquisitionHoldAtMinimum & "," & LoadOut & "," & DisplacementOut
                                        End If
                                        If LoopPhase = "Maximum" Then
                                            LogString = "Unload Hold," & Test.AcquisitionHoldAtMinimum & "," & LoadOut & "," & DisplacementOut
                                        End If
                                        Fout.WriteLine(LogString)
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
                Fout.Close()
                Fout = Nothing

            Case Else
                If My.Computer.FileSystem.FileExists(Script) Then
                    output = My.Computer.FileSystem.OpenTextFileReader(Script)
                    ' Loop through each line in the file and count the loading and unloading steps.
                    Test.AcquisitionNumberOfIncrements = 0
                    Test.AcquisitionNumberOfDecrements = 0
                    NLoops = 0
                    Do While output.EndOfStream = False
                        LogString = output.ReadLine()
                        ' Only lines starting with Loading, Partial Max or Maximum count as
                        ' increments. IC and hold lines do not.
                        If Mid(LogString, 1, 7) = "Loading" Or Mid(LogString, 1, 11) = "Partial Max" Or Mid(LogString, 1, 7) = "Maximum" Then
                            Test.AcquisitionNumberOfIncrements = Test.AcquisitionNumberOfIncrements + 1
                        End If
                        If Mid(LogString, 1, 9) = "Unloading" Then
                            Test.AcquisitionNumberOfDecrements = Test.AcquisitionNumberOfDecrements + 1
                        End If
                        ' Every line counts here, header and blank lines included.
                        NLoops = NLoops + 1
                    Loop
                    output.Close()
                    output = Nothing
                Else
                    ' The Test counts are left untouched when the file is missing.
                    DisplayMessage("Script file does not exist." & vbCrLf & Script, 0, "Script File Error")
                    NLoops = 0
                End If
        End Select
        ' Returned as Single, although it only ever holds whole line counts.
        Return NLoops
    End Function

End Module
