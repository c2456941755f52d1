Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

    'Local variables used to calculate the extents of the weld model,
    'Local variables used to provide names for the results files
    Private Sub frmModelling_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sMsg As String
        Dim nReturnCode As Integer
        Dim iFoundAt As Integer
        Dim ileft As Integer
        Dim iTop As Integer

        sMsg = "Disabled"
        InstrumentTimer(sMsg)


        'Assume that the program is loading for the first time - we want to ignore
        'some parts of the Load Code when, as is the case when ST7 is first
        'started up, the form is reloaded ... ???
        IsInitializing = True

        'Start by setting the default entry to None

        State.FEProgram = "(None)"
        ' "(None)" is always added first, so it is item 0 whatever licences exist.
        cmbFEAProgram.Items.Add("(None)")
        ST7Initialised = False

        'Now set up the combobox with the ID of the Finite Element system, if the app is licensed.
        'Check to see if Strand7 is available

        If LicenceGranted("ST7") Then
            '
            ' Strand 7 with full controls is available
            '
            Try

                ' An exception from the API start-up is logged as a missing hardware lock rather
                ' than as a return code.
                nReturnCode = St7Init()

                ' A return of -2 is logged as a missing licence key. Any other non-zero code gets
                ' the generic message, and in both cases FEInitialised stays False.
                If (nReturnCode <> 0) Then
                    If (nReturnCode = -2) Then
                        LogActivity("Modelling: STRAND7 API requires licence key from ST7. Error Code: " & nReturnCode, False, False, False, System.Drawing.Color.Red)
                    Else
                        LogActivity("Modelling: STRAND7 API problem encountered. Error Code: " & nReturnCode, False, False, False, System.Drawing.Color.Red)
                    End If
                    State.FEInitialised = False
                Else
                    LogActivity("Modelling: STRAND7 API available.", False, False, False, System.Drawing.Color.Green)
                    State.FEInitialised = True

                    'Set up the scratch path for the FE throw away files .... 

                    ST7Initialised = True
                    State.FEScratchPath = My.Application.Info.DirectoryPath & "\STRAND7"
                    cmbFEAProgram.Items.Add("ST7")
                End If
            Catch excep As Exception
                LogActivity("Modelling: STRAND7 API requires hardware lock from ST7.", False, False, False, System.Drawing.Color.Red)
                ST7Initialised = True
            End Try
        End If

        ' Each licensed back-end below overwrites FEScratchPath with the application folder. So
        ' the last licensed one decides the path, and it replaces the STRAND7 subfolder set above.
        If LicenceGranted("STT") Then
            LogActivity("Modelling: ST7 Text mode available.", False, False, False, System.Drawing.Color.Green)
            State.FEInitialised = True
            State.FEScratchPath = My.Application.Info.DirectoryPath
            nReturnCode = 0
            cmbFEAProgram.Items.Add("STT")
        End If

        If LicenceGranted("FEA") Then
            LogActivity("Modelling: IBIS FEA mode available.", False, False, False, System.Drawing.Color.Green)
            State.FEInitialised = True
            State.FEScratchPath = My.Application.Info.DirectoryPath
            nReturnCode = 0
            cmbFEAProgram.Items.Add("FEA")
        End If

        If LicenceGranted("ASY") Then
            LogActivity("Modelling: ANSYS mode available.", False, False, False, System.Drawing.Color.Green)
            State.FEInitialised = True
            State.FEScratchPath = My.Application.Info.DirectoryPath
            nReturnCode = 0
            cmbFEAProgram.Items.Add("ASY")
        End If

        ' The saved program is shown in the combo only if it was added to the list above. With
        ' Option Strict off, each item is compared to the string by late binding.
        For iFoundAt = 0 To cmbFEAProgram.Items.Count - 1
            If cmbFEAProgram.Items.Item(iFoundAt) = Setup.FEProgram Then
                cmbFEAProgram.Text = Setup.FEProgram
                Exit For
            End If
        Next

        'Before we initialise the FE model, set the choice of FEA Program to be either None or ST7 (perferred option)
        'If the last FEProgram used was an old ST7 then set it to ST7
        Select Case (Setup.FEProgram)
            ' An older "STRAND7" setting maps to ST7. ST7 is only chosen when the API start-up
            ' above set ST7Initialised; otherwise the form falls back to "(None)".
            Case "ST7", "STRAND7"
                If (ST7Initialised) Then
                    State.FEProgram = "ST7"
                Else
                    State.FEProgram = "(None)"
                End If

            Case "STT"
                State.FEProgram = "STT"

            Case "FEA"
                State.FEProgram = "FEA"

            Case "ASY"
                State.FEProgram = "ASY"

            Case Else
                State.FEProgram = "(None)"

        End Select

        ' This is cleared only after the combo text has been assigned, so any event raised by that
        ' assignment still sees IsInitializing set.
        IsInitializing = False


        'Now do the form initialisation ....
        If (State.FEProgram = "(None)") Then
            ' Clearing FEModelFile makes the form set-up block below skip entirely, leaving the
            ' options and buttons at their designer defaults.
            LogActivity("Modelling facility for " & Setup.FEProgram & " requires special IBIS licence.", False, False, False, System.Drawing.Color.Red)
            State.FEInitialised = True
            State.FEScratchPath = My.Application.Info.DirectoryPath
            State.FEModelFile = ""
            nReturnCode = 0
        Else
            InitialiseFEAModel()
        End If

        'Will just do the form set-up, if we can ....

        If (State.FEModelFile <> "") Then
            InitialiseFormContents()

            optElasticPlastic.Checked = True
            ' "###0.0####" always shows at least one decimal and up to five. For example, 3 shows
            ' as "3.0" and 12.125 as "12.125".
            txtr.Text = VB6.Format(rExtent, "###0.0####")
            txtz.Text = VB6.Format(zExtent, "###0.0####")
            optPh.Checked = True
            optText.Checked = True
            optFullText.Checked = True

            If (UCase(GetBaseName(State.FEModelFile, ".")) <> "DEFAULT") Then
                cmdCalculate.Enabled = True

                ' The results file uses the model file's folder and base name with a .RSLT
                ' extension. Create Result is enabled only when that file already exists.
                ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
                If (My.Computer.FileSystem.FileExists(ResultsFile)) Then
                    cmdCreateResult.Enabled = True
                Else
                    cmdCreateResult.Enabled = False
                End If
            Else
                cmdCalculate.Enabled = False
                cmdCreateResult.Enabled = False
            End If

            cmdStop.Enabled = False
            lblPleaseWait.Visible = False
            If (Trim(Test.AreaFunctionFile) <> "") Then
                chkProbeCorrection.Checked = Test.Analysis_AonAiEnable
                chkProbeCorrection.Enabled = True
                ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, False)
                ' Both statements after Else belong to the Else of this single-line If. An area
                ' function whose second dimension has upper bound 0 counts as empty, so probe
                ' correction is unticked and disabled.
                If (UBound(garrAreaFunction, 2) > 0) Then CheckAFNVersion() Else chkProbeCorrection.Checked = False : chkProbeCorrection.Enabled = False
            Else
                chkProbeCorrection.Checked = False
                chkProbeCorrection.Enabled = False
            End If
            txtGridType.Text = "1"

            SetupPermissions()
        End If
        ' The saved position is held as "left:top". Val turns a missing or non-numeric field into
        ' 0, which sends the window to the centring branch.
        ileft = Val(ReadRecord(Setup.WindowModelling, 1, ":"))
        iTop = Val(ReadRecord(Setup.WindowModelling, 2, ":"))

        ' And binds tighter than Or, so this reads (ileft = 0 And iTop = 0) Or any off-screen
        ' test. A 0:0 pair means no saved position. The window is also centred if it sits more
        ' than its own width off the left, starts past the right edge, starts below 90% of the
        ' screen height, or has a negative top.
        If ileft = 0 And iTop = 0 Or ileft < -Me.Width Or ileft > Screen.PrimaryScreen.Bounds.Width Or iTop > (Screen.PrimaryScreen.Bounds.Height * 0.9) Or iTop < 0 Then
            With Me
                ' This is (screen width - form width) / 2. For example, a 1920 screen and an 800
                ' form give 560. The Double is rounded on assignment because Option Strict is off.
                .Left = Screen.PrimaryScreen.Bounds.Width - Screen.PrimaryScreen.Bounds.Width / 2 - .Width / 2
                .Top = Screen.PrimaryScreen.Bounds.Height - Screen.PrimaryScreen.Bounds.Height / 2 - .Height / 2
            End With
        Else
            Me.Left = ileft
            Me.Top = iTop
        End If
        cmdClose.Focus()
    End Sub
    ''' <summary>
    ''' The function returns True on every path. The only effect of a failed or skipped open is that
    ''' cmdBuild is not enabled. Each back-end first tries a model beside the test parameter file
    ''' with the same base name, then Default in its subfolder of the application folder.
    ''' </summary>
    Function InitialiseFEAModel() As Boolean
        Select Case (State.FEProgram)
            Case "ST7"
                ' If a model file is already set, ST7 reopens it instead of searching, as long as
                ' it still exists.
                If (State.FEModelFile = "") Then
                    If (My.Computer.FileSystem.FileExists(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".st7")) Then
                        If (OpenST7ModelFile(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".st7")) Then cmdBuild.Enabled = True
                    ElseIf (My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\Strand7\Default.st7")) Then
                        'No st7 model file has been accessed ... attempt to load one .... 
                        If (OpenST7ModelFile(My.Application.Info.DirectoryPath & "\Strand7\Default.st7")) Then cmdBuild.Enabled = True
                    Else
                        'Problem opening the St7 sprocket test structure ...
                    End If
                ElseIf (My.Computer.FileSystem.FileExists(State.FEModelFile)) Then
                    'The St7 model is already open ... set it all up ....
                    If (OpenST7ModelFile(State.FEModelFile)) Then cmdBuild.Enabled = True
                End If
            Case "STT"
                If (My.Computer.FileSystem.FileExists(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".STT")) Then
                    If (OpenSTTModelFile(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".STT")) Then cmdBuild.Enabled = True
                ElseIf (My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\STRAND7\Default.STT")) Then
                    'No st7 model file has been accessed ... attempt to load one .... 
                    If (OpenSTTModelFile(My.Application.Info.DirectoryPath & "\STRAND7\Default.STT")) Then cmdBuild.Enabled = True
                Else
                    'Problem opening the St7 sprocket test structure ...
                End If

            Case "FEA"
                If (My.Computer.FileSystem.FileExists(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".FEA")) Then
                    If (OpenFEAModelFile(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".FEA")) Then cmdBuild.Enabled = True
                ElseIf (My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\FEA\Default.FEA")) Then
                    'No st7 model file has been accessed ... attempt to load one .... 
                    If (OpenFEAModelFile(My.Application.Info.DirectoryPath & "\FEA\Default.FEA")) Then cmdBuild.Enabled = True
                Else
                    'Problem opening the St7 sprocket test structure ...
                End If
            Case "ASY"
                If (My.Computer.FileSystem.FileExists(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".ASY")) Then
                    If (OpenASYModelFile(GetAbsolutePathName(State.TestParameterFile) & GetBaseName(State.TestParameterFile, ".") & ".ASY")) Then cmdBuild.Enabled = True
                ElseIf (My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\ANSYS\Default.ASY")) Then
                    'No st7 model file has been accessed ... attempt to load one .... 
                    If (OpenASYModelFile(My.Application.Info.DirectoryPath & "\ANSYS\Default.ASY")) Then cmdBuild.Enabled = True
                Else
                    'Problem opening the St7 sprocket test structure ...
                End If
            Case Else

        End Select

        InitialiseFEAModel = True
    End Function
End Class
