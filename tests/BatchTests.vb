''' <summary>
''' Batch lists and batch runs on frmBatch, behind the registration check, in the
''' program's simulation.
''' </summary>
Public Class BatchTests

    ''' <summary>Opens frmBatch as the main menu's Batch button does, with the nanoindentation licence.</summary>
    Private Shared Function OpenBatch() As frmBatch
        ' The licence is set before Show, so it is already in place when the form loads.
        ' frmInstrument is hidden, which leaves frmBatch as the form the tests drive.
        Setup.SoftwareLicence = "N"
        Global.IBIS2.My.MyProject.Forms.frmInstrument.Visible = False
        Global.IBIS2.My.MyProject.Forms.frmBatch.Show()
        ' Returns the default instance that was just shown, so every later click goes to that same
        ' form object.
        Return Global.IBIS2.My.MyProject.Forms.frmBatch
    End Function

    ''' <summary>Writes a short one-point test to the given maximum with the program's own writer.</summary>
    Private Shared Sub WriteShortTest(ByVal FileName As String, ByVal Maximum As Single)
        ' Starts from Default.tst, so each parameter not set below keeps its default value. Only
        ' the acquisition and positioning fields are overridden.
        ReadTestParameters(AppFolder & "Default.tst", False)
        ' Two increments up, one point held 0.2 at the maximum, one decrement and a 10 percent
        ' unload give a data file with one row per stage, which BatchRunsEachTestWithoutQuestions
        ' reads by row.
        Test.AcquisitionNumberOfIncrements = 2
        Test.AcquisitionMaximum = Maximum
        Test.AcquisitionHoldAtMaximum = 0.2
        Test.AcquisitionPointsAtMaximum = 1
        Test.AcquisitionNumberOfDecrements = 1
        Test.AcquisitionPercentUnload = 10
        ' One position per line gives each test a single indentation location.
        Test.PositionMethod = "Line"
        Test.PositionPerLine = 1
        ' Test is shared state, so it still holds these values after the save.
        ' ReviewModeWalksEachLayoutInsteadOfTesting relies on this: it changes three fields and
        ' saves the same file again.
        SaveTestParameters(FileName, False)
    End Sub

    ''' <summary>Shows the folder in the form's folder list and puts every file listed into the batch.</summary>
    Private Shared Sub AddAllFiles(ByVal Frm As frmBatch, ByVal Folder As String)
        ' Setting Path fills lstParFiles from the folder. Only .tst, .afn and .txt files appear in
        ' these tests, and notes.doc does not.
        Frm.dirParFolders.Path = Folder
        ' Every entry is selected before a single Add click, so all of them enter the batch
        ' together, in list order.
        For i = 0 To Frm.lstParFiles.Items.Count - 1
            Frm.lstParFiles.SetSelected(i, True)
        Next
        Frm.cmdAdd.PerformClick()
    End Sub

    <Fact>
    Public Sub BatchListIsBuiltSavedAndOpened()
        ' Each test works in its own folder from StaticTests.NewFolder. It shares Test, State,
        ' Files and Messages with the program.
        Behind.Run(Sub()
                       Dim Folder As String = StaticTests.NewFolder()
                       WriteShortTest(Folder & "A.tst", 1)
                       WriteShortTest(Folder & "B.tst", 2)
                       ' A file of another type, to show that the folder list leaves it out.
                       File.WriteAllText(Folder & "notes.doc", "")
                       Dim Frm As frmBatch = OpenBatch()
                       AddAllFiles(Frm, Folder)
                       Assert.Equal({"A.tst", "B.tst"}, Frm.lstParFiles.Items.Cast(Of String))
                       Assert.Equal(2, Frm.lstBatchContents.Items.Count)
                       ' Remove takes out the selected entries only.
                       Frm.lstBatchContents.ClearSelected()
                       ' Removing entry 0 (A.tst) leaves only B.tst. Adding A.tst again appends it
                       ' after B, which is why the saved list reads B, then A.
                       Frm.lstBatchContents.SetSelected(0, True)
                       Frm.cmdRemove.PerformClick()
                       Assert.EndsWith("B.tst", CStr(Frm.lstBatchContents.Items(0)))
                       Assert.Equal(1, Frm.lstBatchContents.Items.Count)
                       Frm.lstParFiles.ClearSelected()
                       Frm.lstParFiles.SetSelected(0, True)
                       Frm.cmdAdd.PerformClick()
                       Frm.lstBatchContents.ClearSelected()
                       ' Select All marks both entries, including the one added back.
                       Frm.cmdSelectAll.PerformClick()
                       Assert.Equal(2, Frm.lstBatchContents.SelectedItems.Count)

                       ' The path queued here is the one cmdSave writes to, as the read of run.lst
                       ' just below shows.
                       Files.Enqueue(Folder & "run.lst")
                       Frm.cmdSave.PerformClick()
                       ' The list file has one line per entry, in list order, and each line ends
                       ' with the test file's name.
                       Dim Saved As String() = File.ReadAllLines(Folder & "run.lst")
                       Assert.Equal(2, Saved.Length)
                       Assert.EndsWith("B.tst", Saved(0))
                       Assert.EndsWith("A.tst", Saved(1))

                       ' Opening the list adds its entries, all selected for a run.
                       Frm.lstBatchContents.Items.Clear()
                       Files.Enqueue(Folder & "run.lst")
                       Frm.cmdOpen.PerformClick()
                       Assert.Equal(Saved, Frm.lstBatchContents.Items.Cast(Of String))
                       Assert.Equal(2, Frm.lstBatchContents.SelectedItems.Count)
                       ' Run is enabled once the opened entries are selected.
                       Assert.True(Frm.cmdRun.Enabled)
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub BatchRunsEachTestWithoutQuestions()
        Behind.Run(Sub()
                       Dim Folder As String = StaticTests.NewFolder()
                       WriteShortTest(Folder & "A.tst", 1)
                       WriteShortTest(Folder & "B.tst", 2)
                       Dim Frm As frmBatch = OpenBatch()
                       AddAllFiles(Frm, Folder)

                       ' Runs both entries in list order, A and then B.
                       Frm.cmdRun.PerformClick()

                       ' An empty Messages shows that neither test raised a message. TestBatchMode
                       ' is False again once the run has returned.
                       Assert.Empty(Messages)
                       Assert.False(State.TestBatchMode)
                       ' Each test wrote its own data file, to its own maximum, and its own log.
                       For Each Item In {New With {.Name = "A", .Maximum = 1.0}, New With {.Name = "B", .Maximum = 2.0}}
                           ' Row 0 is a header and rows 1 to 5 are the stages, so Data(4) is the
                           ' Maximum row. Its third field must equal the test's maximum to four
                           ' decimal places.
                           Dim Data As String()() = StaticTests.Rows(Folder & Item.Name & ".000")
                           Assert.Equal({"IC", "Loading", "Max Hold", "Maximum", "Unloading"}, Data.Skip(1).Select(Function(R) R(0)))
                           Assert.Equal(Item.Maximum, Val(Data(4)(2)), 4)
                           ' Each log names its own data file, so a log cannot record the other
                           ' test's write.
                           Assert.Contains("Writing " & Item.Name & ".000", File.ReadAllText(Folder & Item.Name & ".log"))
                       Next
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReviewModeWalksEachLayoutInsteadOfTesting()
        Behind.Run(Sub()
                       Dim Folder As String = StaticTests.NewFolder()
                       WriteShortTest(Folder & "A.tst", 1)
                       ' Edits the Test left by WriteShortTest to two positions per line,
                       ' direction Back and interval 10, then overwrites A.tst with it.
                       Test.PositionPerLine = 2
                       Test.PositionDirection = "Back"
                       Test.PositionInterval = 10
                       SaveTestParameters(Folder & "A.tst", False)
                       Dim Frm As frmBatch = OpenBatch()
                       AddAllFiles(Frm, Folder)
                       ' With Review ticked, the run walks the stage through each layout instead
                       ' of indenting.
                       Frm.chkReview.CheckState = CheckState.Checked

                       Frm.cmdRun.PerformClick()

                       ' The first message announces the Line move and the last reports
                       ' completion. The stage ends at Y 10, which is one interval, and no A.0*
                       ' data file is written.
                       Assert.Equal("About to move stage according to Line", Messages(0))
                       Assert.Equal("Review Line completed. ", Messages.Last())
                       Assert.Equal(10.0!, State.CurrentY, 1)
                       Assert.Empty(Directory.GetFiles(Folder, "A.0*"))
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheBatch()
        Behind.Run(Sub()
                       Dim Folder As String = StaticTests.NewFolder()
                       WriteShortTest(Folder & "A.tst", 1)
                       WriteShortTest(Folder & "B.tst", 2)
                       Dim Frm As frmBatch = OpenBatch()
                       AddAllFiles(Frm, Folder)
                       ' StoppedAtFirstContact must return True for the Run and Stop buttons.
                       ' Afterwards neither test has a data file, A's log records the cancellation
                       ' and B never writes a log.
                       Assert.True(StaticTests.StoppedAtFirstContact(Frm.cmdRun, Frm.cmdStop))
                       Assert.Empty(Directory.GetFiles(Folder, "?.0*"))
                       Assert.Contains("A.tst Cancelled.", File.ReadAllText(Folder & "A.log"))
                       Assert.False(File.Exists(Folder & "B.log"))
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub BatchMergesAreaFunctionsAndExports()
        Behind.Run(Sub()
                       Dim Folder As String = StaticTests.NewFolder()
                       ' Sphere area functions: tip value in the fourth header field, truncation in the fifth.
                       File.WriteAllText(Folder & "a.afn", "AF;SP;10;0.9;0.02;x;,hc,A/Ai(Raw),A/Ai(Fitted),dPdh/E/b,Tip radius" & vbCrLf & ",0.2,1.3,1.3,0,0" & vbCrLf & ",0.1,1.5,1.5,0,0" & vbCrLf)
                       ' b.afn has tip 0.7, truncation 0.05 and one row, at depth 0.3.
                       File.WriteAllText(Folder & "b.afn", "AF;SP;10;0.7;0.05;x;,hc,A/Ai(Raw),A/Ai(Fitted),dPdh/E/b,Tip radius" & vbCrLf & ",0.3,1.2,1.2,0,0" & vbCrLf)
                       Test.IndenterType = "Sphere"
                       Dim Frm As frmBatch = OpenBatch()
                       AddAllFiles(Frm, Folder)
                       ' Saving the list as run.lst names the merged outputs: run.afn here and
                       ' run.txt later both take the list's stem.
                       Files.Enqueue(Folder & "run.lst")
                       Frm.cmdSave.PerformClick()

                       Frm.cmdRun.PerformClick()

                       ' The first file's header with the smaller tip value, then the rows of both files in order of contact depth.
                       Dim Merged As String()() = StaticTests.Rows(Folder & "run.afn")
                       Assert.Equal(4, Merged.Length)
                       ' Worked through: tips 0.9 and 0.7 give 0.700, written to three decimals,
                       ' while the truncation stays 0.02 from a.afn. Rows 0.2, 0.1 and 0.3 sort to
                       ' 0.1, 0.2, 0.3, so one header plus three rows gives a length of 4.
                       Assert.StartsWith("AF;SP;10;0.700;0.02;", Merged(0)(0))
                       Assert.Equal({"0.1", "0.2", "0.3"}, Merged.Skip(1).Select(Function(R) R(1)))
                       Assert.StartsWith("Area function file: ", Messages.Single())

                       ' Exports are merged and sorted on their first column.
                       Directory.CreateDirectory(Folder & "txt")
                       ' a.txt lists h as 0.3 before 0.1, so the merged h column reads 0.1, 0.2,
                       ' 0.3 only if the export rows are reordered.
                       File.WriteAllText(Folder & "txt/a.txt", "File,h,H" & vbCrLf & "a.000,0.3,9" & vbCrLf & "a.001,0.1,8" & vbCrLf)
                       File.WriteAllText(Folder & "txt/b.txt", "File,h,H" & vbCrLf & "b.000,0.2,7" & vbCrLf)
                       Frm.lstBatchContents.Items.Clear()
                       AddAllFiles(Frm, Folder & "txt")
                       ' Clearing Messages leaves Single to see only the message from the export
                       ' run.
                       Messages.Clear()
                       Frm.cmdRun.PerformClick()
                       Dim Export As String()() = StaticTests.Rows(Folder & "run.txt")
                       Assert.Equal({"0.1", "0.2", "0.3"}, Export.Skip(1).Select(Function(R) R(1)))
                       Assert.StartsWith("Export file: ", Messages.Single())
                       Frm.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AreaFunctionsListedAfterATestKeepTheirHeader()
        Behind.Run(Sub()
                       Dim Folder As String = StaticTests.NewFolder()
                       WriteShortTest(Folder & "A.tst", 1)
                       ' The only area function comes after a test in the batch. Its own tip value
                       ' (0.7) and truncation (0.05) still reach run.afn's header.
                       File.WriteAllText(Folder & "b.afn", "AF;SP;10;0.7;0.05;x;,hc,A/Ai(Raw),A/Ai(Fitted),dPdh/E/b,Tip radius" & vbCrLf & ",0.2,1.3,1.3,0,0" & vbCrLf & ",0.1,1.5,1.5,0,0" & vbCrLf)
                       Dim Frm As frmBatch = OpenBatch()
                       AddAllFiles(Frm, Folder)
                       Files.Enqueue(Folder & "run.lst")
                       Frm.cmdSave.PerformClick()

                       Frm.cmdRun.PerformClick()

                       Assert.StartsWith("AF;SP;10;0.700;0.05;", StaticTests.Rows(Folder & "run.afn")(0)(0))
                       Frm.Close()
                   End Sub)
    End Sub

End Class
