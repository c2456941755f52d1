' Handlers for the analysis form that copy its input controls into the Test settings, switch
' between its four tab frames, select the data files to analyse and drive up to four plot windows.
' A file selection reads each chosen file, fills the comment and AFM-area boxes from the first
' one, redraws through PlotResults and refreshes frmData when it is shown. Many handlers set the
' shared IsInitializing flag while they change controls, so that the change events those controls
' raise do no work; each then makes one explicit PlotResults or selection call. Closing the form
' stores the control values, hides the plots and frmData and re-enables the instrument timer.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every analysis, creep and scratch input from the form into Test, and is called when
    ''' the form closes. Val reads only a leading number, so "12abc" gives 12 and an empty box gives
    ''' 0, with no error raised.
    ''' </summary>
    Private Sub InitialiseVariables()
        Test.Analysis_UnloadPercent = Val(txthpNum.Text)
        Test.Analysis_hiPoints = Val(txthiNum.Text)
        Test.Analysis_UnloadMethod = cmbhpRegression.Text
        Test.Analysis_hiMethod = cmbhiRegression.Text
        Test.Indenter_Eta = Val(txteta.Text)
        Test.Indenter_Beta = Val(txtBeta.Text)
        Test.SpecimenPoissonsRatio = Val(txtnuSpecimen.Text)
        Test.Analysis_Cf = Val(txtCf.Text)
        Test.SpecimenElasticModulus = Val(txtESpecimen.Text)
        Test.Analysis_RlxA = Val(txtRlxA.Text)
        Test.Analysis_Rlxm = Val(txtRlxm.Text)
        Test.Analysis_Rlxhr = Val(txtRlxhr.Text)
        Test.Analysis_Convergence = Val(txtConvergence.Text)
        Test.Analysis_TDEnable = chkThermalDrift.Checked
        ' If neither drift-location option is checked, Analysis_TDLocation keeps its earlier
        ' value. If both were checked, "Unload" would win because it is assigned last.
        If optTDMax.Checked Then Test.Analysis_TDLocation = "Max"
        If optTDUnload.Checked Then Test.Analysis_TDLocation = "Unload"

        Test.Analysis_CfEnable = chkCompliance.Checked
        Test.Analysis_hiEnable = chkInitialPenetration.Checked
        Test.Analysis_AonAiEnable = chkAreaCorrection.Checked
        Test.ScratchSlopeEnable = chkScratchSlopeEnable.Checked
        Test.ScratchSlope = Val(txtScratchSlope.Text)
        ' Truncation and analysis type are reset on every call whatever the controls show.
        ' cmbhpRegression_SelectedIndexChanged shows the power-fit options only while
        ' Analysis_Type is "Static".
        Test.Analysis_Truncation = False
        Test.Analysis_Type = "Static"

        Test.CreepE1 = Val(txtE1.Text)
        Test.CreepE2 = Val(txtE2.Text)
        Test.CreepViscosity1 = Val(txtViscosity.Text)
        Test.CreepViscosity2 = Val(txtViscosity2.Text)
        Test.CreepModel = cmbCreepModel.Text
        Test.CreepRelax1 = Val(txtRelax1.Text)
        Test.CreepRelax2 = Val(txtRelax2.Text)
        Test.CreepRelax3 = Val(txtRelax3.Text)
        Test.CreepRelax4 = Val(txtRelax4.Text)
        Test.CreepIterations = Val(txtIterations.Text)
        Test.CreepTolerance = Val(txtTolerance.Text)
        Test.CreepWeight = cmbWeight.Text
        Test.CreepDiscardPoints = Val(txtDiscardPoints.Text)
    End Sub

    ''' <summary>
    ''' Lets the user drag the borderless form by its caption label.
    ''' </summary>
    Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove

        ' MouseButtons.Left is &H100000, so integer division gives 1, which is the value of VB6
        ' LeftButton; Right (&H200000) gives 2. Keys.Shift (&H10000) likewise becomes 1 in Shift.
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim lngReturnValue As Integer

        If Button = VB6.MouseButtonConstants.LeftButton Then
            ' Releasing the mouse capture and then sending WM_NCLBUTTONDOWN with HTCAPTION makes
            ' Windows treat the press as one on a title bar, so the window follows the mouse. The
            ' return value is stored but not checked.
            ReleaseCapture()
            lngReturnValue = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub

    Private Sub frmAnalysis_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        On Error GoTo VBHandler

        ' The inputs are saved into Test before anything is hidden, so edits made on this form
        ' persist after it closes.
        Call InitialiseVariables()
        ' The position is stored as "Left:Top", for example "120:80".
        Setup.WindowAnalysis = Me.Left & ":" & Me.Top
        If Plot0.Visible = True Then Plot0.Visible = False
        If Plot1.Visible = True Then Plot1.Visible = False
        If Plot2.Visible = True Then Plot2.Visible = False
        If Plot3.Visible = True Then Plot3.Visible = False
        ' frmData is visible at this point, so cmdData_Click takes its hide branch and only hides
        ' the form.
        If frmData.Visible = True Then Call cmdData_Click(cmdData, New System.EventArgs())
        Call InstrumentTimer("Enabled")
        Exit Sub
VBHandler:
        Dim ErrorNumber As Integer = Err.Number
        Dim ErrorDescription As String = Err.Description
        Dim ErrorSource As String = Err.Source
        ' ProcessError chooses the recovery. The value 5 resumes at the statement after the one
        ' that failed; any other value retries the failing statement.
        Dim Action As Single = ProcessError(ErrorNumber, ErrorDescription, ErrorSource, "closing analysis")
        Err.Source = ErrorSource
        Err.Description = ErrorDescription
        Err.Number = ErrorNumber
        If Action = 5 Then Resume Next
        Resume
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Handles both the close image and the Close button.
    ''' </summary>
    Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClose.Click, cmdClose.Click

        ' Eta and beta are pushed back to the open Static form with three decimals, so 1.0344
        ' shows as "1.034". The values come from Test as it stands at the click; any newer edits
        ' in txteta and txtBeta are copied into Test only later, by FormClosing.
        If FormOpen("Static") Then
            frmStatic.Activate()
            frmStatic.txtIndenter_Eta.Text = VB6.Format(Test.Indenter_Eta, "##0.000")
            frmStatic.txtIndenter_Beta.Text = VB6.Format(Test.Indenter_Beta, "##0.000")
        End If

        ' Closing raises frmAnalysis_FormClosing, which saves the inputs and tidies up the other
        ' windows.
        Call Me.Close()

    End Sub

    Private Sub imgHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgHelp.Click

        Call Help.ShowHelp(Me, frmMainMenu.HelpProvider1.HelpNamespace, HelpNavigator.TopicId, "0092")

    End Sub

    ''' <summary>
    ''' The four tab handlers keep exactly one of the four frames visible and disable only that
    ''' tab's button, so the tab that is showing cannot be clicked again.
    ''' </summary>
    Private Sub cmdTabAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabAnalysis.Click

        Me.FraAnalysis.Visible = True
        Me.fraCreep.Visible = False
        Me.fraOther.Visible = False
        Me.fraResults.Visible = False
        Me.cmdTabAnalysis.Enabled = False
        Me.cmdTabCreep.Enabled = True
        Me.cmdTabOther.Enabled = True
        Me.cmdTabResults.Enabled = True

    End Sub

    Private Sub cmdTabCreep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabCreep.Click

        Me.FraAnalysis.Visible = False
        Me.fraCreep.Visible = True
        Me.fraOther.Visible = False
        Me.fraResults.Visible = False
        Me.cmdTabAnalysis.Enabled = True
        Me.cmdTabCreep.Enabled = False
        Me.cmdTabOther.Enabled = True
        Me.cmdTabResults.Enabled = True
        ' Re-runs the creep-model handler so that the creep frame's controls match the model
        ' currently selected.
        Call cmbCreepModel_SelectedIndexChanged(cmbCreepModel, New System.EventArgs())

    End Sub

    Private Sub cmdTabOther_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabOther.Click

        Me.FraAnalysis.Visible = False
        Me.fraCreep.Visible = False
        Me.fraOther.Visible = True
        Me.fraResults.Visible = False
        Me.cmdTabAnalysis.Enabled = True
        Me.cmdTabCreep.Enabled = True
        Me.cmdTabOther.Enabled = False
        Me.cmdTabResults.Enabled = True

    End Sub

    Private Sub cmdTabResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTabResults.Click

        Me.FraAnalysis.Visible = False
        Me.fraCreep.Visible = False
        Me.fraOther.Visible = False
        Me.fraResults.Visible = True
        Me.cmdTabAnalysis.Enabled = True
        Me.cmdTabCreep.Enabled = True
        Me.cmdTabOther.Enabled = True
        Me.cmdTabResults.Enabled = False

    End Sub

    Private Sub cmbhiRegression_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbhiRegression.SelectedIndexChanged

        ' With "PreContact" the number box is read as a tolerance in percent rather than as a
        ' count of points, so only the labels beside it change.
        If cmbhiRegression.Text = "PreContact" Then
            lblhiusing.Text = "Toler"
            lblhipoints.Text = "%"
        Else
            lblhiusing.Text = "using"
            lblhipoints.Text = "points"
        End If

    End Sub

    Private Sub chkAreaCorrection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAreaCorrection.CheckStateChanged

        ' The guard stops programmatic changes to the check box, made while IsInitializing is set,
        ' from overwriting Test.
        If Not IsInitializing Then
            If chkAreaCorrection.Checked Then
                Test.Analysis_AonAiEnable = True
            Else
                Test.Analysis_AonAiEnable = False
            End If
        End If

    End Sub

    Private Sub chkCompliance_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCompliance.CheckStateChanged

        ' Same IsInitializing guard as the area-correction check box.
        If Not IsInitializing Then
            If chkCompliance.Checked Then
                Test.Analysis_CfEnable = True
            Else
                Test.Analysis_CfEnable = False
            End If
        End If

    End Sub

    Private Sub chkInitialPenetration_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInitialPenetration.CheckStateChanged

        ' Same IsInitializing guard as the area-correction check box.
        If Not IsInitializing Then
            If chkInitialPenetration.Checked Then
                Test.Analysis_hiEnable = True
            Else
                Test.Analysis_hiEnable = False
            End If
        End If

    End Sub

    Private Sub chkThermalDrift_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkThermalDrift.CheckStateChanged

        ' Same IsInitializing guard as the area-correction check box.
        If Not IsInitializing Then
            If chkThermalDrift.Checked Then
                Test.Analysis_TDEnable = True
            Else
                Test.Analysis_TDEnable = False
            End If
        End If

    End Sub

    Private Sub cmbhpRegression_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbhpRegression.SelectedIndexChanged

        ' The power-fit options show only when the method is "Power", advanced mode is on and the
        ' analysis type is "Static". And evaluates all three tests every time.
        If cmbhpRegression.Text = "Power" And Setup.InstrumentAdvancedUser And Test.Analysis_Type = "Static" Then
            fraPowerFitOptions.Visible = True
        Else
            fraPowerFitOptions.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Stores the advanced-user setting and shows or hides the advanced-only controls to match it.
    ''' </summary>
    Private Sub chkInstrumentAdvancedUser_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInstrumentAdvancedUser.CheckStateChanged

        Setup.InstrumentAdvancedUser = chkInstrumentAdvancedUser.Checked
        lbleta.Visible = chkInstrumentAdvancedUser.Checked
        txteta.Visible = chkInstrumentAdvancedUser.Checked
        lblbeta.Visible = chkInstrumentAdvancedUser.Checked
        txtBeta.Visible = chkInstrumentAdvancedUser.Checked
        ' With the "Maxwell" creep model the tolerance and iteration controls are not changed
        ' here, so they keep whatever visibility they already had.
        If Not cmbCreepModel.Text = "Maxwell" Then
            lblTolerance.Visible = chkInstrumentAdvancedUser.Checked
            txtTolerance.Visible = chkInstrumentAdvancedUser.Checked
            lblIterations.Visible = chkInstrumentAdvancedUser.Checked
            txtIterations.Visible = chkInstrumentAdvancedUser.Checked
        End If
        ' Not applies to the first comparison only. The auto-analyse box follows the advanced
        ' setting unless the key is "Unregistered version"; in that case its visibility is left as
        ' it was.
        If Not State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then chkInstrumentAutoAnalyse.Visible = chkInstrumentAdvancedUser.Checked
        txtAFMArea.Visible = chkInstrumentAdvancedUser.Checked
        lblAFMArea.Visible = chkInstrumentAdvancedUser.Checked
        cmdAFMAreaSet.Visible = chkInstrumentAdvancedUser.Checked
        lblAFMAreaUnits.Visible = chkInstrumentAdvancedUser.Checked
        ' The scratch-slope controls show only when scratch is enabled in Test and advanced mode
        ' is on; when scratch is off they are hidden whatever the advanced setting.
        If Test.ScratchEnable Then
            chkScratchSlopeEnable.Visible = chkInstrumentAdvancedUser.Checked
            txtScratchSlope.Visible = chkInstrumentAdvancedUser.Checked
            lblScratchSlopeUnits.Visible = chkInstrumentAdvancedUser.Checked
        Else
            chkScratchSlopeEnable.Visible = False
            txtScratchSlope.Visible = False
            lblScratchSlopeUnits.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' With auto-analyse on, the manual regression controls are disabled, so the fitting choices
    ''' cannot be edited; unchecking enables them again.
    ''' </summary>
    Private Sub chkInstrumentAutoAnalyse_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInstrumentAutoAnalyse.CheckStateChanged

        Setup.InstrumentAutoAnalyse = chkInstrumentAutoAnalyse.Checked
        cmbhiRegression.Enabled = Not chkInstrumentAutoAnalyse.Checked
        lblhiusing.Enabled = Not chkInstrumentAutoAnalyse.Checked
        txthiNum.Enabled = Not chkInstrumentAutoAnalyse.Checked
        fraPowerFitOptions.Enabled = Not chkInstrumentAutoAnalyse.Checked
        txthpNum.Enabled = Not chkInstrumentAutoAnalyse.Checked
        cmbhpRegression.Enabled = Not chkInstrumentAutoAnalyse.Checked

    End Sub

    ''' <summary>
    ''' Reads the selected data files, fills the file boxes, redraws the plots and refreshes
    ''' frmData. While IsInitializing is set it does nothing, so cmdSelectAll_Click can select many
    ''' items and then call it once.
    ''' </summary>
    Private Sub lstFiles_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFiles.SelectedIndexChanged

        Dim i As Integer
        Dim Point As Integer
        Dim Scope As String

        If Not IsInitializing Then
            State.NumberOfFilesRead = 0
            If lstFiles.Items.Count > 0 Then
                State.NumberOfFilesRead = 0
                For i = 0 To lstFiles.Items.Count - 1
                    If lstFiles.GetSelected(i) Then
                        State.TestDataFile = lstFiles.Items.Item(i)
                        Call ReadTestDataFile(State.TestDataFile, True)
                        State.NumberOfFilesRead += 1
                        ' Only the first selected file fills the comment and AFM-area boxes, using
                        ' ReadRecord on garrReadData(0, 0) at Point 13 and Point 15 with ";" as
                        ' the scope.
                        If State.NumberOfFilesRead = 1 Then
                            Point = 13
                            Scope = ";"
                            Me.txtFileComment.Text = ReadRecord(garrReadData(0, 0), Point, Scope)
                            Point = 15
                            Scope = ";"
                            Me.txtAFMArea.Text = ReadRecord(garrReadData(0, 0), Point, Scope)
                        Else
                            Me.txtFileComment.Text = " "
                            Me.txtAFMArea.Text = " "
                            State.TestDataFile = ""
                            Exit For
                        End If
                    End If
                Next i
                ' The plots are redrawn even when no file is selected.
                Call PlotResults(False, "", "")
                ' In detailed view, results are written only in advanced mode: "Overwrite" when
                ' any file was read and "Append" when none was. Without advanced mode nothing is
                ' written.
                If frmData.Visible And optDetailed.Checked Then
                    If chkInstrumentAdvancedUser.Checked Then
                        If State.NumberOfFilesRead > 0 Then
                            DisplayResults("Advanced", "Overwrite")
                        Else
                            DisplayResults("Advanced", "Append")
                        End If
                    End If
                ElseIf frmData.Visible Then
                    ' In the non-detailed view, two or more files give a summary that overwrites,
                    ' one file appends the advanced results, and none appends a summary.
                    If State.NumberOfFilesRead > 1 Then
                        DisplayResults("Summary", "Overwrite")
                    ElseIf State.NumberOfFilesRead = 1 Then
                        DisplayResults("Advanced", "Append")
                    Else
                        DisplayResults("Summary", "Append")
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Selects every file and then analyses them all in one pass.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click

        Dim i As Single
        Dim Message As String
        Dim X As Integer
        Dim Caption As String
        On Error GoTo VBHandler

        i = 0
        ' Each SetSelected call raises SelectedIndexChanged. The flag makes those calls return at
        ' once, so the files are read only once, by the explicit call after the loop.
        IsInitializing = True
        If lstFiles.Items.Count > 0 Then
            ' The counter is a Single, so each index passes through a conversion to Integer in
            ' SetSelected.
            For i = 0 To lstFiles.Items.Count - 1
                lstFiles.SetSelected(i, True)
            Next i
        Else
            Message = "No data files found."
            X = 0
            Caption = "Attention"
            Call DisplayMessage(Message, X, Caption)
        End If
        Call Me.Refresh()
        IsInitializing = False
        ' This call runs even when the list is empty; the handler then clears the file count and
        ' does nothing more.
        Call lstFiles_SelectedIndexChanged(lstFiles, New System.EventArgs())
        Exit Sub
VBHandler:
        Dim ErrorNumber As Integer = Err.Number
        Dim ErrorDescription As String = Err.Description
        Dim ErrorSource As String = Err.Source
        ' As in FormClosing, Action 5 skips the failing statement and any other value retries it.
        ' If the error happens before IsInitializing is reset, the flag stays True until the
        ' retried code reaches that reset.
        Dim Action As Single = ProcessError(ErrorNumber, ErrorDescription, ErrorSource, "Selecting all")
        Err.Source = ErrorSource
        Err.Description = ErrorDescription
        Err.Number = ErrorNumber
        If Action = 5 Then Resume Next
        Resume

    End Sub

    ''' <summary>
    ''' Shows or hides frmData. The button stays disabled while the handler runs.
    ''' </summary>
    Private Sub cmdData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdData.Click

        cmdData.Enabled = False
        If frmData.Visible Then
            frmData.Visible = False
        Else
            ' When a plot other than plot 0 is current, the existing caption and text are kept;
            ' otherwise both are reset before the form is shown.
            If State.PlotCurrent > 0 Then
                ' DO NOTHING
            Else
                frmData.lblCaption.Text = FormatCaption("Data: ", State.TestParameterFile, 25)
                frmData.txtData.Text = ""
            End If
            frmData.Visible = True
            ' frmData is already visible when this runs, so the file handler writes the current
            ' results into it.
            Call lstFiles_SelectedIndexChanged(lstFiles, New System.EventArgs())
            ' Activates this form again, so it is in front after frmData appears.
            Activate()
        End If
        cmdData.Enabled = True

    End Sub

    ''' <summary>
    ''' Works as a toggle: if any plot is showing, all four are closed; if none is, plot 0 opens.
    ''' </summary>
    Private Sub cmdPlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlot.Click

        cmdPlot.Enabled = False
        If Plot0.Visible Or Plot1.Visible Or Plot2.Visible Or Plot3.Visible Then
            ' Each unchecked box raises its CheckedChanged handler, which hides its plot and moves
            ' the active-plot option to another checked plot.
            chkPlot0.Checked = False
            chkPlot1.Checked = False
            chkPlot2.Checked = False
            chkPlot3.Checked = False
        Else
            optPlot0.Checked = True
            State.PlotCurrent = 0
            Plot0.IsActive = True
            ' The axis combos are filled from plot 0 with their change events muted, so they do
            ' not draw anything. Checking chkPlot0 then draws the plot once, using its own mask
            ' and plot type.
            IsInitializing = True
            cmbX.Text = Plot0.XAxis
            cmbY.Text = Plot0.YAxis
            IsInitializing = False
            chkPlot0.Checked = True
        End If
        cmdPlot.Enabled = True

    End Sub

    Private Sub cmbX_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbX.SelectedIndexChanged

        ' Any axis change redraws with the "All" mask, unless the combo is being filled from code
        ' under IsInitializing.
        If Not IsInitializing Then
            Call PlotResults(True, "All", "")
        End If

    End Sub

    Private Sub cmbY_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbY.SelectedIndexChanged

        If Not IsInitializing Then
            Call PlotResults(True, "All", "")
        End If

    End Sub

    Private Sub cmdEvsh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEvsh.Click

        ' All the preset-plot buttons follow one pattern. With events muted they open plot 0 if no
        ' plot is showing, then set the axes, and finally make a single PlotResults call. Plot 0
        ' is made visible directly here because the muted chkPlot0 handler will not do it.
        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "E (GPa)"
        cmbX.Text = "ht (um)"
        IsInitializing = False
        Call PlotResults(True, "All", "")

    End Sub

    Private Sub cmdHvsh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHvsh.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "H (GPa)"
        cmbX.Text = "ht (um)"
        IsInitializing = False
        Call PlotResults(True, "All", "")

    End Sub

    Private Sub cmdPvsh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPvsh.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        ' The axes depend on the indenter type. For example, "DepthCal" plots hCal against h,
        ' "LISA" plots h against hLISA, and any other type plots load against total depth.
        If Test.IndenterType = "ForceCal" Then
            cmbY.Text = "PCal (mN)"
            cmbX.Text = "P (mN)"
        ElseIf Test.IndenterType = "DepthCal" Then
            cmbY.Text = "hCal (um)"
            cmbX.Text = "h (um)"
        ElseIf Test.IndenterType = "LISA" Then
            cmbY.Text = "h (um)"
            cmbX.Text = "hLISA (um)"
        Else
            cmbY.Text = "P (mN)"
            cmbX.Text = "ht (um)"
        End If
        IsInitializing = False
        Call PlotResults(True, "All", "PH")

    End Sub

    Private Sub cmdApproach_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApproach.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "P (mN)"
        cmbX.Text = "ht (um)"
        IsInitializing = False
        ' Uses the "Approach" mask; its plot type is the literal passed here.
        Call PlotResults(True, "Approach", "ÄP")

    End Sub

    Private Sub cmdPullOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPullOff.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "P (mN)"
        cmbX.Text = "ht (um)"
        IsInitializing = False
        ' Uses the "Pull-off" mask with plot type "PO".
        Call PlotResults(True, "Pull-off", "PO")

    End Sub

    Private Sub cmdUnloadHold_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnloadHold.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "ht (um)"
        cmbX.Text = "t (sec)"
        IsInitializing = False
        ' Plots depth against time over the "Unload Hold" segment.
        Call PlotResults(True, "Unload Hold", "UH")

    End Sub

    Private Sub cmdCreep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreep.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "ht (um)"
        cmbX.Text = "t (sec)"
        IsInitializing = False
        ' Same axes as the unload-hold button but with the "Max Hold" mask and type "MH".
        Call PlotResults(True, "Max Hold", "MH")

    End Sub

    Private Sub cmdLfvsl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLfvsl.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "Lateral Force (mN)"
        cmbX.Text = "Lateral Distance (um)"
        IsInitializing = False
        ' The three scratch presets below share the lateral-distance axis and differ only in the Y
        ' quantity and the plot type.
        Call PlotResults(True, "All", "LF")

    End Sub

    Private Sub cmdCfvsl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCfvsl.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "Friction"
        cmbX.Text = "Lateral Distance (um)"
        IsInitializing = False
        Call PlotResults(True, "All", "CF")

    End Sub

    Private Sub cmdhtvsl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdhtvsl.Click

        IsInitializing = True
        If Not Plot0.Visible And Not Plot1.Visible And Not Plot2.Visible And Not Plot3.Visible Then
            chkPlot0.Checked = True
            Plot0.IsActive = True
            State.PlotCurrent = 0
            Plot0.Visible = True
        End If
        cmbY.Text = "ht (um)"
        cmbX.Text = "Lateral Distance (um)"
        IsInitializing = False
        Call PlotResults(True, "All", "LD")

    End Sub

    ''' <summary>
    ''' Checking the box shows plot 0 and redraws it with its own stored Mask and PlotType.
    ''' Unchecking hides it and, if it was the active plot, moves the option to the first checked
    ''' plot in the order 1, 2, 3. If none of them is checked, the option stays on plot 0.
    ''' </summary>
    Private Sub chkPlot0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlot0.CheckedChanged

        If Not IsInitializing Then
            If chkPlot0.Checked Then
                Plot0.Visible = True
                Call PlotResults(True, Plot0.Mask, Plot0.PlotType)
            Else
                Plot0.Visible = False
                If optPlot0.Checked Then
                    If chkPlot1.Checked Then
                        optPlot1.Checked = True
                    ElseIf chkPlot2.Checked Then
                        optPlot2.Checked = True
                    ElseIf chkPlot3.Checked Then
                        optPlot3.Checked = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as plot 0; the option falls back to plots 2, 3 and 0, in that order.
    ''' </summary>
    Private Sub chkPlot1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlot1.CheckedChanged

        If Not IsInitializing Then
            If chkPlot1.Checked Then
                Plot1.Visible = True
                Call PlotResults(True, Plot1.Mask, Plot1.PlotType)
            Else
                Plot1.Visible = False
                If optPlot1.Checked Then
                    If chkPlot2.Checked Then
                        optPlot2.Checked = True
                    ElseIf chkPlot3.Checked Then
                        optPlot3.Checked = True
                    ElseIf chkPlot0.Checked Then
                        optPlot0.Checked = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as plot 0; the option falls back to plots 1, 3 and 0, in that order.
    ''' </summary>
    Private Sub chkPlot2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlot2.CheckedChanged

        If Not IsInitializing Then
            If chkPlot2.Checked Then
                Plot2.Visible = True
                Call PlotResults(True, Plot2.Mask, Plot2.PlotType)
            Else
                Plot2.Visible = False
                If optPlot2.Checked Then
                    If chkPlot1.Checked Then
                        optPlot1.Checked = True
                    ElseIf chkPlot3.Checked Then
                        optPlot3.Checked = True
                    ElseIf chkPlot0.Checked Then
                        optPlot0.Checked = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as plot 0, but unchecking also clears State.Plot3Active; the option falls back
    ''' to plots 2, 1 and 0, in that order.
    ''' </summary>
    Private Sub chkPlot3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlot3.CheckedChanged

        If Not IsInitializing Then
            If chkPlot3.Checked Then
                Plot3.Visible = True
                Call PlotResults(True, Plot3.Mask, Plot3.PlotType)
            Else
                Plot3.Visible = False
                State.Plot3Active = False
                If optPlot3.Checked Then
                    If chkPlot2.Checked Then
                        optPlot2.Checked = True
                    ElseIf chkPlot1.Checked Then
                        optPlot1.Checked = True
                    ElseIf chkPlot0.Checked Then
                        optPlot0.Checked = True
                    End If
                End If
            End If
        End If

    End Sub

End Class
