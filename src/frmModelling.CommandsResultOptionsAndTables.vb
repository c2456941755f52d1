' Builds a finite element model file for the FE program chosen in State.FEProgram, solves it and
' hands the results to the post-processor, and sets which output targets and load case ranges each
' result type allows. cmdBuild asks for a save name, prepares the model and script files, runs the
' build routine for the program, reopens the built file and enables Calculate and Create Result.
' cmdCalculate runs the matching solver, and only an iErr of zero enables Create Result. cmdStop
' sets the shared gblProcessCancelled flag, and for ASY it writes the .ABT abort file beside the
' model, which cmdCalculate deletes before each ASY solve. The result-type option handlers, the
' load case text handler and the combo handlers return early while IsInitializing is set.
' InitialiseArrays writes field names into column 0 of each element array, and the lookup helpers
' search the data columns from 1 upward.
Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

    Private Sub cmdBuild_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuild.Click
        On Error GoTo PROC_ERR

        ' Disabled to block a second click during the build; the Proceed label re-enables it after
        ' success, cancellation or a reported error.
        cmdBuild.Enabled = False

        Dim title As String
        title = ""

        ' When the model's base name is "Default" in any case, the suggested name comes from the
        ' test parameter file: its folder and base name plus the last four characters of the model
        ' file name, e.g. ".ST7".
        If UCase(GetBaseName(State.FEModelFile, ".")) = "DEFAULT" Then
            title = GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & Strings.Right(State.FEModelFile, 4)
        Else
            title = State.FEModelFile
        End If


        ' The program code is both the filter extension and the suggested extension, so for ST7
        ' the dialog offers "<base>.ST7". An empty result means the dialog was cancelled, and then
        ' nothing is built.
        title = SaveDiskFile(State.FEProgram & " (*." & State.FEProgram & ")|*." & State.FEProgram, GetBaseName(title, ".") & "." & State.FEProgram, False, False)
        ' Reset first because cmdStop may have left the flag set from an earlier run; it is then
        ' reused to hold the build outcome.
        gblProcessCancelled = False

        If title <> "" Then

            State.FEModelFile = title

            If PrepareModelFile() Then
                PrepareScriptFile()
                ' Each build routine returns True on success, so the flag is its negation. A
                ' program outside these four cases, such as "(None)", leaves the flag False, so
                ' the success branch runs.
                Select Case State.FEProgram
                    Case "ST7"
                        gblProcessCancelled = Not BuildModelST7()
                    Case "STT"
                        gblProcessCancelled = Not BuildModelSTT()
                    Case "FEA"
                        gblProcessCancelled = Not BuildModelFEA()
                    Case "ASY"
                        gblProcessCancelled = Not BuildModelASY()
                End Select

                If gblProcessCancelled Then
                    LogActivity("Error creating: " & Trim(State.FEModelFile), False, False, True, Color.Red)
                    DisplayMessage("Error creating file: " & State.FEModelFile, 0, "Attention")
                Else
                    LogActivity("Opening the built file...", False, False, False, State.LogTextColour)
                    ' The viewer is chosen from the extension of the name the user saved under.
                    If UCase(GetExtensionName(State.FEModelFile)) = "ST7" Then OpenST7ModelFile(State.FEModelFile)
                    If UCase(GetExtensionName(State.FEModelFile)) = "STT" Then OpenSTTModelFile(State.FEModelFile)
                    If UCase(GetExtensionName(State.FEModelFile)) = "FEA" Then OpenFEAModelFile(State.FEModelFile)
                    If UCase(GetExtensionName(State.FEModelFile)) = "ASY" Then OpenASYModelFile(State.FEModelFile)

                    ' A film with positive thickness needs both its elastic modulus and its
                    ' Poisson's ratio; either one at zero gives the warning, but the build still
                    ' counts as a success.
                    If Test.FilmThickness > 0 And (Test.FilmElasticModulus = 0 Or Test.FilmPoissonsRatio = 0) Then
                        DisplayMessage("Warning, film has been created but properties have not been set.", 0, "Warning")
                    End If

                    LogActivity("Successful creation: " & Trim(State.FEModelFile), False, False, False, State.LogTextColour)
                End If

                ' These are enabled whether or not the build routine reported success; they are
                ' disabled only when PrepareModelFile fails.
                cmdCalculate.Enabled = True
                cmdCreateResult.Enabled = True

            Else
                DisplayMessage("Error creating model file.", 0, "Error")
                cmdCalculate.Enabled = False
                cmdCreateResult.Enabled = False
            End If
        End If

        ' Runs even when the save dialog was cancelled, so the captions and the indenter angle box
        ' always show the current state.
        UpdateWindowCaptions()
        txtFEIndenterAngle.Text = CStr(Test.FEIndenterAngle)

Proceed:
        cmdBuild.Enabled = True
        Exit Sub

' Error 32755 resumes at the statement after the one that failed. Any other error is reported and
' jumps to Proceed so the Build button comes back.
PROC_ERR:
        cmdCalculate.Enabled = False
        If Err.Number <> 32755 Then
            ProcessError(Err.Number, Err.Description, Err.Source, "Modelling data.")
            Resume Proceed
        Else
            Resume Next
        End If

    End Sub

    ''' <summary>
    ''' Runs the solver for the current FE program. iErr is shared outside this method, so a branch
    ''' that does not assign it leaves the value from an earlier call.
    ''' </summary>
    Private Sub cmdCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculate.Click
        On Error GoTo PROC_ERR

        cmdCalculate.Enabled = False
        ' Stop is only useful while a solve runs, and it is turned off again at the end.
        cmdStop.Enabled = True

        If State.FEProgram = "ST7" Then
            ' The three output option states decide how the ST7 solver reports its progress.
            SolveModelST7(optProgressBar.Checked, optFullText.Checked, optNoDisplay.Checked)
        End If

        If State.FEProgram = "STT" Then
            DisplayMessage("No solver available for text mode.", 0, "Modelling")
        End If

        If State.FEProgram = "FEA" Then
            ' The FEA model is reopened before solving. If that fails, iErr keeps its earlier
            ' value, and that value decides the Create Result button below.
            If OpenFEAModelFile(State.FEModelFile) Then
                SolverWaitState = 1
                iErr = SolveModelFEA(True)
            Else
                'Do nothing

            End If
        End If

        If State.FEProgram = "ASY" Then
            'Delete an abort calculation file, in case it is there from a previous unsuccessful run.
            AbortFile = ""
            ' The abort file is the model path with its extension replaced by .ABT, e.g.
            ' C:\runs\cone.ASY gives C:\runs\cone.ABT. cmdStop writes to the same path.
            AbortFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".ABT"
            If My.Computer.FileSystem.FileExists(AbortFile) Then
                My.Computer.FileSystem.DeleteFile(AbortFile)
            End If
            iErr = SolveModelASY()
        End If

        ' Results can only be post-processed after a solve that returned zero.
        If iErr = 0 Then
            'Load Results
            cmdCreateResult.Enabled = True
        Else
            'Error solving
            cmdCreateResult.Enabled = False
        End If

        lblPleaseWait.Visible = False
        cmdCalculate.Enabled = True
        cmdStop.Enabled = False

        Exit Sub

' Each error is reported and execution resumes, so the steps that restore the buttons still run.
PROC_ERR:
        ProcessError(Err.Number, Err.Description, Err.Source, "Modelling data.")
        Resume Next

    End Sub

    ''' <summary>
    ''' Sets the shared cancellation flag for the routines that poll it. For ASY it also writes
    ''' "NONLINEAR" into the .ABT file beside the model, overwriting any file there, since that file
    ''' is the stop request.
    ''' </summary>
    Private Sub cmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStop.Click
        gblProcessCancelled = True
        AbortFile = ""

        If State.FEProgram = "ASY" Then
            AbortFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".ABT"
            Dim fs As System.IO.StreamWriter
            fs = My.Computer.FileSystem.OpenTextFileWriter(AbortFile, False)
            fs.WriteLine("NONLINEAR")
            fs.Close()

        End If
    End Sub

    Private Sub cmdCreateResult_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateResult.Click
        PostProcessor()
    End Sub


    ''' <summary>
    ''' Axis results can go to Text, Grapher or the plot window. If Surfer or IBIS was selected,
    ''' Text takes over before they are disabled. The load case range is reset to the full
    ''' 1..NumberOfLoadCases and can be edited.
    ''' </summary>
    Private Sub optAxis_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAxis.CheckedChanged
        If IsInitializing Then Return
        If eventSender.Checked Then
            If optSurfer.Checked Or optIBIS.Checked Then optText.Checked = True
            optSurfer.Enabled = False
            optGrapher.Enabled = True
            optIBIS.Enabled = False
            optPlotWindow.Enabled = True
            txtLoadCaseStart.Text = CStr(1)
            txtLoadCaseFinish.Text = CStr(NumberOfLoadCases)
            txtLoadCaseFinish.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as the axis option, except that IBIS stays available.
    ''' </summary>
    Private Sub optPh_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPh.CheckedChanged
        If IsInitializing Then Return
        If eventSender.Checked Then
            If optSurfer.Checked Then optText.Checked = True
            optSurfer.Enabled = False
            optGrapher.Enabled = True
            optIBIS.Enabled = True
            optPlotWindow.Enabled = True
            txtLoadCaseStart.Text = "1"
            txtLoadCaseFinish.Text = CStr(NumberOfLoadCases)
            txtLoadCaseFinish.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same output rules and full editable load case range as the axis option.
    ''' </summary>
    Private Sub optSurfaceD_CheckedChanged(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles optSurfaceD.CheckedChanged

        If IsInitializing Then Return
        If IsInitializing Then Return
        If eventSender.Checked Then
            If optIBIS.Checked Then optText.Checked = True
            If optSurfer.Checked Then optText.Checked = True
            optSurfer.Enabled = False
            optGrapher.Enabled = True
            optIBIS.Enabled = False
            optPlotWindow.Enabled = True
            txtLoadCaseStart.Text = CStr(1)
            txtLoadCaseFinish.Text = CStr(NumberOfLoadCases)
            txtLoadCaseFinish.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Displacements cover one load case only: start and finish are both set to LoadCaseMaximum and
    ''' the finish box is locked. txtLoadCaseStart_TextChanged then keeps the finish equal to the
    ''' start.
    ''' </summary>
    Private Sub optDisplacements_CheckedChanged(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles optDisplacements.CheckedChanged

        If IsInitializing Then Return
        If eventSender.Checked Then
            If optSurfer.Checked Or optIBIS.Checked Then optText.Checked = True
            optGrapher.Enabled = True
            optPlotWindow.Enabled = True
            optIBIS.Enabled = False
            optSurfer.Enabled = False
            txtLoadCaseStart.Text = CStr(LoadCaseMaximum)
            txtLoadCaseFinish.Text = CStr(LoadCaseMaximum)
            txtLoadCaseFinish.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Stresses can only go to Text or Surfer, so Grapher, IBIS and the plot window fall back to
    ''' Text and are disabled. The load case is fixed to LoadCaseMaximum, as for displacements.
    ''' </summary>
    Private Sub optStresses_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStresses.CheckedChanged
        If IsInitializing Then Return
        If eventSender.Checked Then
            If optGrapher.Checked Then optText.Checked = True
            If optIBIS.Checked Then optText.Checked = True
            If optPlotWindow.Checked Then optText.Checked = True
            optGrapher.Enabled = False
            optPlotWindow.Enabled = False
            optIBIS.Enabled = False
            optSurfer.Enabled = True
            txtLoadCaseStart.Text = CStr(LoadCaseMaximum)
            txtLoadCaseFinish.Text = CStr(LoadCaseMaximum)
            txtLoadCaseFinish.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Euclidean distance with the second point's coordinates passed first. For example,
    ''' (X2,Y2)=(3,4) and (X1,Y1)=(0,0) gives Sqrt(9+16)=5. Coincident points return 0 without
    ''' calling Sqrt. The ByRef arguments are only read.
    ''' </summary>
    Function DistanceFormula(ByRef X2 As Single, ByRef Y2 As Single, ByRef X1 As Single, ByRef Y1 As Single) As Single
        'This routine finds the distance between point 1 and 2.

        If X2 - X1 = 0 And Y2 - Y1 = 0 Then
            DistanceFormula = 0
        Else
            DistanceFormula = System.Math.Sqrt(((X2 - X1) ^ 2) + ((Y2 - Y1) ^ 2))
        End If
    End Function

    ''' <summary>
    ''' Surface results follow the same output and load case rules as the axis option.
    ''' </summary>
    Private Sub optSurface_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSurface.CheckedChanged
        If IsInitializing Then Return
        If IsInitializing Then Return
        If eventSender.Checked Then
            If optSurfer.Checked Or optIBIS.Checked Then optText.Checked = True
            optSurfer.Enabled = False
            optGrapher.Enabled = True
            optIBIS.Enabled = False
            optPlotWindow.Enabled = True
            txtLoadCaseStart.Text = CStr(1)
            txtLoadCaseFinish.Text = CStr(NumberOfLoadCases)
            txtLoadCaseFinish.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' While the finish box is locked for a single-case result, it copies the start, so the range
    ''' stays one case wide.
    ''' </summary>
    Private Sub txtLoadCaseStart_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLoadCaseStart.TextChanged
        If IsInitializing Then Return
        If Not txtLoadCaseFinish.Enabled Then
            txtLoadCaseFinish.Text = txtLoadCaseStart.Text
        End If
    End Sub

    Private Sub cmdBrowseFEScriptFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFEScriptFile.Click
        'Select a file that contains the default script file
        Dim filePath As String
        Dim defaultDirectory As String

        cmdBrowseFEScriptFile.Enabled = False

        ' The dialog starts in the folder of the current script file if that file exists, and
        ' otherwise in the current directory.
        If Test.FEScriptFile <> "" And My.Computer.FileSystem.FileExists(Test.FEScriptFile) Then
            defaultDirectory = GetAbsolutePathName(Test.FEScriptFile)
        Else
            defaultDirectory = My.Computer.FileSystem.CurrentDirectory
        End If

        filePath = OpenDiskFile("Script file (*.scp)|*.scp", Test.FEScriptFile, defaultDirectory, True, True)
        ' An empty path means the dialog was cancelled, and the existing script file is kept.
        If filePath <> "" Then
            Test.FEScriptFile = filePath
            txtFEScriptFile.Text = FormatCaption("", Test.FEScriptFile, 40)
        End If

        cmdBrowseFEScriptFile.Enabled = True
    End Sub


    ''' <summary>
    ''' The chosen code is stored in both State and Setup. Any unlisted text becomes "(None)", which
    ''' matches none of the build cases in cmdBuild.
    ''' </summary>
    Private Sub cmbFEAProgram_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFEAProgram.SelectedIndexChanged
        If IsInitializing Then Return
        Select Case cmbFEAProgram.Text
            Case "ST7"
                State.FEProgram = "ST7"
                Setup.FEProgram = "ST7"
            Case "STT"
                State.FEProgram = "STT"
                Setup.FEProgram = "STT"
            Case "ASY"
                State.FEProgram = "ASY"
                Setup.FEProgram = "ASY"
            Case "FEA"
                State.FEProgram = "FEA"
                Setup.FEProgram = "FEA"
            Case Else
                State.FEProgram = "(None)"
                Setup.FEProgram = "(None)"
        End Select


    End Sub
    ''' <summary>
    ''' Toggles the data window. Showing it clears its text and sets its caption to the model file,
    ''' and Activate then returns focus to this form.
    ''' </summary>
    Private Sub cmdData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdData.Click
        cmdData.Enabled = False

        If frmData.Visible Then
            frmData.Visible = False
        Else
            frmData.lblCaption.Text = FormatCaption("Data: ", State.FEModelFile, 25)
            frmData.Visible = True
            frmData.txtData.Text = ""
            Activate()
        End If
        cmdData.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles plot slot 0. When shown, the node columns are plotted as points only, with the axis
    ''' titles read from the header column of Nodes ("R" and "Z" after InitialiseArrays).
    ''' </summary>
    Private Sub cmdPlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlot.Click
        If Plot0.Visible Then
            Plot0.Visible = False
        Else
            Plot0.Visible = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.XAxis = CStr(Nodes(1, 0))
            Plot0.YAxis = CStr(Nodes(2, 0))
            Plot0.Mask = "All"
            Plot0.Lines = False
            Plot0.Points = True
            PreparePlotData(0, Nodes, Plot0.XAxis, Plot0.YAxis, True, Plot0.Mask)
            ShowPlotData(0, True, True, True, True)
        End If
    End Sub

    Private Sub cmbFEIndenterType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFEIndenterType.SelectedIndexChanged
        If IsInitializing Then Return
        ' Reapplies the control permissions, which depend on the indenter type.
        SetupPermissions()

    End Sub
    ''' <summary>
    ''' For each flag set, the array is re-dimensioned to a single column 0 that holds the field
    ''' name of each row. Any data already in it is discarded, and records are added from column 1,
    ''' which is where the lookups start searching.
    ''' </summary>
    Function InitialiseArrays(ByVal l_Nodes As Boolean, ByVal l_Plates As Boolean, ByVal l_Beams As Boolean, ByVal l_Links As Boolean, ByVal l_Freedoms As Boolean) As Boolean

        If l_Beams Then
            ReDim Beams(4, 0)
            Beams(0, 0) = "Beam Number"
            Beams(1, 0) = "spare"
            Beams(2, 0) = "spare"
            Beams(3, 0) = "Beam Node 1"
            Beams(4, 0) = "Beam Node 2"
        End If

        If l_Nodes Then
            ReDim Nodes(2, 0)
            Nodes(0, 0) = "Node Number"
            Nodes(1, 0) = "R"
            Nodes(2, 0) = "Z"
        End If

        If l_Plates Then

            ReDim Plates(8, 0)
            Plates(0, 0) = "Connections"
            Plates(1, 0) = "Plate Number"
            Plates(2, 0) = "spare"
            Plates(3, 0) = "Property Type"
            Plates(4, 0) = "Connection1"
            Plates(5, 0) = "Connection 2"
            Plates(6, 0) = "Connection 3"
            Plates(7, 0) = "Connection 4"
            Plates(8, 0) = "local angle"
        End If

        If l_Links Then
            ReDim Links(6, 0)
            Links(0, 0) = "Link Number"
            Links(1, 0) = "Beam Node"
            Links(2, 0) = "Force Node"
            Links(3, 0) = "Link type"
            Links(4, 0) = "x"
            Links(5, 0) = "y"
            Links(6, 0) = "z"
        End If

        If l_Freedoms Then
            ReDim Freedoms(8, 0)
            Freedoms(0, 0) = "Type"
            Freedoms(1, 0) = "Node number"
            Freedoms(2, 0) = "Case"
            Freedoms(3, 0) = "DX"
            Freedoms(4, 0) = "DY"
            Freedoms(5, 0) = "DZ"
            Freedoms(6, 0) = "RX"
            Freedoms(7, 0) = "RY"
            Freedoms(8, 0) = "RZ"
        End If
    End Function

    ''' <summary>
    ''' Searches Nodes columns 1..nNode for a match on the node number in row 0. The first match
    ''' copies R and Z into ArrayName(0) and ArrayName(1). If no node matches, ArrayName is left
    ''' unchanged.
    ''' </summary>
    Sub GetNodeXYZ(ByVal NodeNum As Integer, ByRef ArrayName() As Double)
        Dim ctr As Integer

        For ctr = 1 To nNode
            If Nodes(0, ctr) = NodeNum Then
                ArrayName(0) = Nodes(1, ctr)
                ArrayName(1) = Nodes(2, ctr)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Searches every column from 1 to the upper bound of ArrayName for a match between row 1 and
    ''' PNum. The first match copies rows 0 to 7 into the ByRef outputs, stores its column in PIndex
    ''' and returns True. With no match it returns False and leaves the outputs as they were.
    ''' </summary>
    Function GetPlateConnections(ByRef ArrayName As Object, ByRef PType As Object,
                                    ByRef PNum As Object, ByRef MType As Object,
                                    ByRef PropNum As Object, ByRef TL As Object, ByRef TR As Object,
                                    ByRef BR As Object, ByRef BL As Object, ByRef PIndex As Object) As Boolean
        Dim ctr As Short
        GetPlateConnections = False

        For ctr = 1 To UBound(ArrayName, 2)
            ' Untyped Object comparison, so the plate number is matched as whatever type the array
            ' and PNum hold.
            If ArrayName(1, ctr) = PNum Then
                PType = ArrayName(0, ctr)
                PNum = ArrayName(1, ctr)
                MType = ArrayName(2, ctr)
                PropNum = ArrayName(3, ctr)
                TL = ArrayName(4, ctr)
                TR = ArrayName(5, ctr)
                BR = ArrayName(6, ctr)
                BL = ArrayName(7, ctr)
                PIndex = ctr
                GetPlateConnections = True
                Exit For
            End If
        Next

    End Function

End Class
