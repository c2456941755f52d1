' Runs the Strand7 solver on the open model and turns its results into plain-text files beside the
' model file. SolveModelST7 opens the model, deletes earlier result files once the user agrees,
' and starts the solver. It then opens the .nla result file and, for each load case, writes a
' nodal stress file (.Rnnn) averaged from plate corner results and a displacement file (.Dnnn).
' Next it pairs loading steps read from the test script with the displacement of ForceNode to
' write a load-displacement table (.DPH), and finally writes a .RSLT marker. The Nodes and Plates
' arrays must be filled before the call, because their upper bounds set the loop counts.
Imports System.IO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column i (from 1) is one node, and row 0 holds the node number that is passed to the result
    ''' calls and written to each output line.
    ''' </summary>
    Private Nodes As Object(,)
    ''' <summary>
    ''' Column j (from 1) is one plate: row 1 is the plate number, and rows 4 to 7 are its four
    ''' corner node numbers, which give the corner index m used in the stress averaging.
    ''' </summary>
    Private Plates As Object(,)
    Private Beams As Object(,)

    Public Function SolveModelST7(ByVal PGBar As Boolean, ByVal fullt As Boolean, ByVal nodisp As Boolean) As Integer

        Dim FileRead As StreamReader
        Dim FileWrite As StreamWriter
        Dim x As Single
        Dim y As Single
        Dim z As Single
        Dim ipro As Integer
        Dim kdx As Integer
        Dim nxyz As Single
        Dim i As Integer
        Dim j As Integer
        Dim int As Integer
        Dim nc As Integer
        Dim m As Integer
        Dim cline As String
        Dim relax As Single
        Dim forc As Single

        ' UBound gives the highest column index, and every loop runs from 1, so column 0 is never
        ' read as an entity.
        nNode = UBound(Nodes, 2)
        nPlate = UBound(Plates, 2)
        nBeam = UBound(Beams, 2)

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        'Create results files
        cline = State.FEModelFile
        iErr = St7OpenFile(State.FEModelNumber, State.FEModelFile, State.FEScratchPath)
        If iErr = 0 Then
            ' The .RSLT file is only written after a full successful run, so its presence marks an
            ' earlier completed solution.
            ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
            If My.Computer.FileSystem.FileExists(ResultsFile) Then
                If DisplayMessage("Previous solution exists. Overwrite? ", MsgBoxStyle.OkCancel, "Warning") = MsgBoxResult.Ok Then
                    iErr = 0
                    My.Computer.FileSystem.DeleteFile(ResultsFile)
                    ' Removes .R001 to .R999 and .D001 to .D999; VB6.Format(i, "000") pads 7 to
                    ' "007", which matches the names written later.
                    For i = 1 To 999
                        ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".R" & VB6.Format(i, "000")
                        If My.Computer.FileSystem.FileExists(ResultsFile) Then My.Computer.FileSystem.DeleteFile(ResultsFile)
                        ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".D" & VB6.Format(i, "000")
                        If My.Computer.FileSystem.FileExists(ResultsFile) Then My.Computer.FileSystem.DeleteFile(ResultsFile)
                    Next
                Else
                    ' A nonzero code here skips the solver and leads to the "Previous solution
                    ' kept" branch.
                    iErr = 1 'No results file created
                End If
            End If
            If iErr = 0 Then

                lblPleaseWait.Text = "Solver running. Please wait..."
                lblPleaseWait.Visible = True

                LogActivity("Solver running...", False, False, False, State.LogTextColour)

                ' The wait state is reset to 1 before every run and passed to the solver call
                ' along with ProcessID.
                SolverWaitState = 1
                ' Each flag is tested on its own, so iErr holds the result of the last solver call
                ' that ran.
                If PGBar Then iErr = St7RunSolverProcess(State.FEModelNumber, 3, 2, SolverWaitState, ProcessID)
                If fullt Then iErr = St7RunSolverProcess(State.FEModelNumber, 3, 1, SolverWaitState, ProcessID)
                If nodisp Then iErr = St7RunSolverProcess(State.FEModelNumber, 3, 3, SolverWaitState, ProcessID)

                If iErr <> 0 Then
                    mErr = St7GetSolverErrorString(iErr, eStr, 255)
                    LogActivity("Solver return error: " & eStr, False, False, False, State.LogTextColour)
                Else

                    ' Starts as "not confirmed" and becomes 0 only when the checkbox is ticked or
                    ' the user presses OK.
                    iErr = 1
                    LogActivity("Solver completed.", False, False, False, State.LogTextColour)

                    If chkCreateResults.Checked = False Then
                        If DisplayMessage("Press OK to create result data files.", MsgBoxStyle.OkCancel, "Modelling") = MsgBoxResult.Ok Then iErr = 0
                    Else
                        iErr = 0
                    End If

                    If iErr = 0 Then

                        lblPleaseWait.Text = "Creating data files. Please wait..."

                        LogActivity("Creating data files...", False, False, False, State.LogTextColour)

                        'Write results files
                        ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".nla"
                        iErr = St7OpenResultFile(State.FEModelNumber, ResultsFile, "", 0, NumberOfLoadCases, NumberOfSecondaryLoadCases)
                        If iErr = 0 Then
                            For kdx = 1 To NumberOfLoadCases
                                ShowProgress(0.0, kdx, NumberOfLoadCases, 0, 0, "", "Creating data files: " & kdx, "", False)
                                Refresh()
                                ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".R" & VB6.Format(kdx, "000")
                                FileWrite = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
                                FileWrite.WriteLine(" ")
                                FileWrite.WriteLine("PRINT S    NODAL SOLUTION PER NODE")
                                FileWrite.WriteLine("NODE    SX          SY          SZ          SXY         ---         ---     ")
                                ' Lets the form repaint and handle input between load cases.
                                Application.DoEvents()
                                For i = 1 To nNode
                                    nxyz = 0
                                    x = 0
                                    y = 0
                                    z = 0
                                    nc = 0
                                    ' The stress at a node is the mean of the corner values from
                                    ' every plate that touches it. For example, two plates with SX
                                    ' 10 and 20 at that node give 15. A node touched by no plate
                                    ' keeps nc = 0 and is written as zeros.
                                    ipro = Nodes(0, i)
                                    For j = 1 To nPlate
                                        m = 0
                                        int = Plates(1, j)
                                        ' If the node number appears in more than one corner
                                        ' column, the later test wins and m takes the highest
                                        ' matching corner.
                                        If ipro = Plates(4, j) Then m = 1
                                        If ipro = Plates(5, j) Then m = 2
                                        If ipro = Plates(6, j) Then m = 3
                                        If ipro = Plates(7, j) Then m = 4
                                        If m > 0 Then
                                            iErr = St7GetPlateResult(State.FEModelNumber, 1, 1, _
                                            int, kdx, 2, 0, NumberOfPoints, _
                                            NumberOfColumns, PlateResult(0))
                                            If iErr = 0 Then
                                                nc = nc + 1
                                                ' Results are laid out in rows of NumberOfColumns,
                                                ' one row per corner, so corner m = 3 reads from
                                                ' offset 2 * NumberOfColumns. Columns 0 to 3 fill
                                                ' SX, SY, SZ and SXY.
                                                x = x + PlateResult((m - 1) * NumberOfColumns + 0)
                                                y = y + PlateResult((m - 1) * NumberOfColumns + 1)
                                                z = z + PlateResult((m - 1) * NumberOfColumns + 2)
                                                nxyz = nxyz + PlateResult((m - 1) * NumberOfColumns + 3)
                                            End If
                                        End If
                                    Next
                                    If nc > 0 Then
                                        x = x / nc
                                        y = y / nc
                                        z = z / nc
                                        nxyz = nxyz / nc
                                    End If
                                    ' The inner Format makes the number text, and "@" pads it on
                                    ' the left to a fixed width. Node 42 becomes "      42" (8
                                    ' wide), and 1234.5 becomes " 1.23450E+03" (12 wide), so the
                                    ' columns line up under the header.
                                    FileWrite.WriteLine(VB6.Format(VB6.Format(ipro, "#######0"), "@@@@@@@@") & " " & _
                                    VB6.Format(VB6.Format(x, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                    VB6.Format(VB6.Format(y, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                    VB6.Format(VB6.Format(z, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                    VB6.Format(VB6.Format(nxyz, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                    VB6.Format(VB6.Format(0, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                    VB6.Format(VB6.Format(0, "#0.00000E+00"), "@@@@@@@@@@@@"))
                                Next
                                ' Each load case gets its own .Rnnn file, numbered by kdx in the
                                ' same way as the names deleted earlier.
                                FileWrite.Close()
                                ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".D" & VB6.Format(kdx, "000")
                                FileWrite = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
                                FileWrite.WriteLine(" ")
                                FileWrite.WriteLine("PRINT U    NODAL SOLUTION PER NODE")
                                FileWrite.WriteLine("NODE      UX          UY          UZ          ----  ")
                                For i = 1 To UBound(Nodes, 2)
                                    ipro = Nodes(0, i)
                                    ' Only result components 0 and 1 are written. Nodes whose
                                    ' result call fails get no line, unlike the stress file, where
                                    ' every node gets a line.
                                    iErr = St7GetNodeResult(State.FEModelNumber, 1, ipro, kdx, NodeResult(0))
                                    If iErr = 0 Then
                                        x = NodeResult(0)
                                        y = NodeResult(1)
                                        FileWrite.WriteLine(VB6.Format(VB6.Format(ipro, "#######0"), "@@@@@@@@") & " " & _
                                        VB6.Format(VB6.Format(x, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                        VB6.Format(VB6.Format(y, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                        VB6.Format(VB6.Format(0, "0.00000E+00"), "@@@@@@@@@@@@") & _
                                        VB6.Format(VB6.Format(0, "0.00000E+00"), "@@@@@@@@@@@@"))
                                    End If
                                Next
                                FileWrite.Close()
                            Next
                            LogActivity("Creating load-displacement files...", False, False, False, State.LogTextColour)
                            ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".DPH"
                            FileWrite = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
                            ' Header of a two-column comma-separated table: displacement h, then
                            ' load P.
                            FileWrite.WriteLine("h,P")

                            FileRead = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)
                            ' kdx now counts loading rows in the script, so the nth Loading,
                            ' Unloading or Maximum row is matched with load case n.
                            kdx = 0
                            Do While Not FileRead.EndOfStream()
                                cline = FileRead.ReadLine
                                State.TestForceApplication = ReadRecord(cline, 1, ",")
                                If State.TestForceApplication = "Loading" Or _
                                State.TestForceApplication = "Unloading" Or _
                                State.TestForceApplication = "Maximum" Then
                                    kdx = kdx + 1
                                    ' Field 3 is scaled by the maximum load; Val returns 0 for
                                    ' text that is not numeric, which gives a zero force.
                                    relax = Val(ReadRecord(cline, 3, ","))

                                    If Test.FEProbeType = "Pressure" Then
                                        ' With a pressure probe the force is relax * FEMaxLoad *
                                        ' PI * angle^2. For example, 0.5 * 100 * PI * 2^2 ≈ 628.3,
                                        ' whereas other probes give just 0.5 * 100 = 50.
                                        forc = relax * Test.FEMaxLoad * Math.PI * (Test.FEIndenterAngle ^ 2)
                                    Else
                                        forc = relax * Test.FEMaxLoad
                                    End If
                                    ' Displacement component 1 of ForceNode is paired with the
                                    ' force for this step.
                                    iErr = St7GetNodeResult(State.FEModelNumber, 1, ForceNode, kdx, NodeResult(0))
                                    z = NodeResult(1)
                                    FileWrite.WriteLine(VB6.Format(VB6.Format(z, "0.00000E+00"), "@@@@@@@@@@@@") & "," & VB6.Format(VB6.Format(forc, "0.00000E+00"), "@@@@@@@@@@@@"))
                                End If
                            Loop
                            FileRead.Close()
                            FileWrite.Close()
                            ' A failure here leaves iErr nonzero, which stops the .RSLT marker
                            ' from being written.
                            iErr = St7CloseResultFile(State.FEModelNumber)
                        End If

                        ' Runs only when the result file opened and closed without error, so the
                        ' marker exists only after all data files are written.
                        If iErr = 0 Then
                            ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
                            FileWrite = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
                            FileWrite.WriteLine("Results data files created: " & Today)
                            FileWrite.Close()

                            LogActivity("Results data files created.", False, False, False, State.LogTextColour)
                        End If

                    Else

                        ' Reached when the user cancels at the "create result data files" prompt.
                        LogActivity("Results data files not created.", False, False, False, Color.Red)

                    End If

                    ' Clears the progress display after the files are written or skipped.
                    ShowProgress(0.0, 0, 0, 0, 0, "", "", "", False)
                End If

                lblPleaseWait.Visible = False

                LogActivity("Solver completed.", False, False, False, State.LogTextColour)

            Else
                ' Reached when the user declines to overwrite the earlier solution.
                mErr = St7GetSolverErrorString(iErr, eStr, 255)
                LogActivity("Solver not run. Previous solution kept.", False, False, False, State.LogTextColour)

            End If
        End If

        iErr = St7CloseFile(State.FEModelNumber)
        ' The caller receives only the St7CloseFile code; earlier errors are reported through the
        ' activity log.
        SolveModelST7 = iErr

    End Function
End Class
