' Sets up and runs the dynamic (oscillating) test window. On load it positions the window from a
' saved "left:top" string, fills the probe, wave and reference lists (some entries only when a
' licence is granted), and copies the shared Test settings into the controls. InitialiseVariables
' copies the controls back into Test before a scan. SetButtonPermissions enables or disables
' commands from the control method, the indenter position and the licences. Starting a scan locks
' the buttons, reads the fields, stops the instrument timer, runs the scan, then unlocks. Closing
' saves the window position and re-enables the main menu buttons.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmDynamic
    Inherits System.Windows.Forms.Form
#Region "Windows Code"
    Public WithEvents cmdSetForce As System.Windows.Forms.Button
    Public WithEvents fraControl As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Sensor checks run after the form contents and position are set, and only for UMIS here. IBIS
    ''' and MFR do their range search inside InitialiseFormContents instead, with True as the third
    ''' argument.
    ''' </summary>
    Private Sub frmDynamic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim TopPosition, LeftPosition As Single
        ' Clears any cancel request left from a previous run, so the new window starts out not
        ' cancelled.
        gblProcessCancelled = False 'Initialise prior to window opening
        ' Both worker properties must be set before the worker is started, or progress reports and
        ' cancel requests are rejected.
        bwTimer.WorkerReportsProgress = True
        bwTimer.WorkerSupportsCancellation = True

        ' An empty scan file name means the window was not opened from an existing scan, so a
        ' default name is built from the parameter file's base name with "_000.scn" appended.
        If State.TestScanFile = "" Then 'If loading from main menu, not an instance of the Oscillate window
            'Display the default scan file name
            State.TestScanFile = GetBaseName(State.TestParameterFile, ".") & "_000.scn"
        End If

        'Display the form information
        UpdateWindowCaptions()
        ' Fills the lists and fields before the window is placed, so the form already shows its
        ' settings when it first appears.
        InitialiseFormContents() 'Initialise data entry fields
        ' Setup.WindowManual holds "Left:Top", as written by frmDynamic_FormClosing. Val gives 0
        ' for a missing or non-numeric field, so an unset string reads as 0,0.
        LeftPosition = Val(ReadRecord(Setup.WindowManual, 1, ":"))
        TopPosition = Val(ReadRecord(Setup.WindowManual, 2, ":"))

        ' Falls back to centring when no position was ever saved (both zero) or when the saved one
        ' would be off screen: more than one window width past the left edge, beyond the right
        ' edge, below 90% of the screen height, or above the top. For example, on a 1920x1080
        ' screen a saved "2000:100" fails the right-edge test.
        If (LeftPosition = 0 And TopPosition = 0) Or LeftPosition < -Me.Width Or LeftPosition > Screen.PrimaryScreen.Bounds.Width Or TopPosition > Screen.PrimaryScreen.Bounds.Height * 0.9 Or TopPosition < 0 Then
            ' W - W/2 - Width/2 reduces to W/2 - Width/2. With W = 1920 and a form 800 wide, Left
            ' = 560.
            Me.Left = Screen.PrimaryScreen.Bounds.Width - (Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2)
            Me.Top = Screen.PrimaryScreen.Bounds.Height - (Screen.PrimaryScreen.Bounds.Height / 2) - (Me.Height / 2)
        Else
            Me.Left = LeftPosition
            Me.Top = TopPosition
        End If

        ' IBIS and MFR match a case that does nothing, because their range check already ran
        ' during InitialiseFormContents.
        Select Case Setup.SoftwareApplication
            Case Is = "UMIS"
                ForceSensor.CheckRange("Force", 0, False)
                DepthSensor.CheckRange("Depth", 0, False)
            Case Is = "IBIS", "MFR"
        End Select
    End Sub

    ''' <summary>
    ''' IsInitializing stays True from here until the last line of the routine, while the lists and
    ''' fields are being filled.
    ''' </summary>
    Public Sub InitialiseFormContents()
        ' This routine initialises the values entered on data entry fields.

        IsInitializing = True

        If Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR" Then
            ' The range search is skipped while the Controller, Static or Diagnostics window is
            ' open. The empty Then branch is what makes the skip.
            If FormOpen("Controller") Or FormOpen("Static") Or FormOpen("Diagnostics") Then
            Else
                If ForceSensor.SensorInitialised = False Then
                    'If the sensor is not presently established, search for the correct sensor range.
                    ForceSensor.CheckRange("Force", 0, True)
                    DepthSensor.CheckRange("Depth", 0, True)
                End If
            End If
        End If

        ' This is overwritten at the end by SetButtonPermissions, which adds a "Probe position:"
        ' or "Plate position:" prefix.
        lblProgress.Text = State.IndenterPosition

        'Force contact option box
        optForce.Checked = True 'Impact contact
        cmdSave.Enabled = True
        cmdClose.Enabled = True
        cmdCalculate.Enabled = True

        ' The probe list is only appended to and never cleared, so the routine expects to run once
        ' per form load. A second call would add every entry again.
        Select Case Setup.SoftwareApplication
            Case Is = "UMIS", "IBIS"
                If LicenceGranted("N") Or LicenceGranted("M") Then
                    cmbProbeType.Items.Add("Sphere")
                    cmbProbeType.Items.Add("Berkovich")
                    cmbProbeType.Items.Add("Vickers")
                    cmbProbeType.Items.Add("Cube")
                    cmbProbeType.Items.Add("Cube45")
                    cmbProbeType.Items.Add("Cone")
                    cmbProbeType.Items.Add("Punch")
                    cmbProbeType.Items.Add("Knoop")
                    cmbProbeType.Items.Add("Pressure")
                    cmbProbeType.Items.Add("Power")
                End If
                If LicenceGranted("ME") Then
                    cmbProbeType.Items.Add("Cantilever")
                End If
                If LicenceGranted("RH") Then
                    cmbProbeType.Items.Add("Plate")
                End If

            Case Is = "MFR"
                If LicenceGranted("RH") Then
                    cmbProbeType.Items.Add("Plate")
                End If
        End Select

        ' Spring and Other are added for every application, whatever licences are held.
        cmbProbeType.Items.Add("Spring")
        cmbProbeType.Items.Add("Other")

        'Available wave types
        cmbOscillateWaveType.Items.Add("Random")
        cmbOscillateWaveType.Items.Add("Sine")
        cmbOscillateWaveType.Items.Add("Sawtooth")
        cmbOscillateWaveType.Items.Add("Square")
        cmbOscillateWaveType.Items.Add("Triangle")

        'Available force reference sensors (both can also be monitored and stored)
        cmbFReference.Items.Add("T") 'Throughview
        ' The same three codes are offered for the force reference and for the depth reference.
        cmbFReference.Items.Add("Z") 'Integrated low load (automatically assumes LL or SL force range)
        cmbFReference.Items.Add("C") 'Separate low load sensor

        'Available depth reference sensors (both can also be monitored and stored)
        cmbDReference.Items.Add("T") 'Throughview
        cmbDReference.Items.Add("Z") 'Integrated (automatically assumes LL or SL displacement range)
        cmbDReference.Items.Add("C") 'Interferometer displacement reference

        'Set up drop-down lists
        InitialiseFieldContents()

        DisplayScanConditions()
        SetupFrequencyChoices()
        CheckIndenterType()
        ' A dynamic reference file is opened only when a name is already stored in Test.
        If Test.DynamicReferenceFile <> "" Then
            OpenDynamicReferenceFile(Test.DynamicReferenceFile)
        End If
        ' Unlocks the buttons to match the current control method and indenter position before the
        ' initialising flag is cleared.
        SetButtonPermissions(False)
        IsInitializing = False
    End Sub

    ''' <summary>
    ''' Copies Test into the controls, the reverse of InitialiseVariables. The lists must already be
    ''' filled by InitialiseFormContents, which calls this routine.
    ''' </summary>
    Public Sub InitialiseFieldContents()
        ' This routine initialises the values entered on data entry fields.

        cmbProbeType.Text = Test.IndenterType
        cmbOscillateWaveType.Text = Test.OscillateWaveType
        cmbOscillateMaxFrequency.Text = Test.OscillateMaxFrequency
        cmbFReference.Text = Test.AcquisitionFReference
        cmbDReference.Text = Test.AcquisitionDReference
        ' A ScrollBar throws ArgumentOutOfRangeException if the value is outside Minimum to
        ' Maximum, so the stored amplitude must fit the bar's range.
        hsbAmplitude.Value = Test.OscillateWaveAmplitude
        ' "##0.0" always shows one decimal, so an amplitude of 5 appears as "5.0%".
        lblAmplitude.Text = VB6.Format(Test.OscillateWaveAmplitude, "##0.0") & "%"

        Select Case Test.AcquisitionControlMethod
            Case Is = "Force"
                optForceControl.Checked = True
            Case Is = "Depth"
                optDepthControl.Checked = True
            Case Is = "MEMS"
                optMEMSControl.Checked = True
            Case Is = "Rheology"
                optRheologyControl.Checked = True
        End Select

        ' Averages of zero or below are forced to 1 and written back to Test. Batch tests below
        ' are corrected only when exactly 0.
        If Test.OscillateScanAverages <= 0 Then Test.OscillateScanAverages = 1
        txtOscillateScanAverages.Text = CStr(Test.OscillateScanAverages)
        txtOscillateScanDt.Text = Test.OscillateScanDt

        If Test.OscillateBatchTests = 0 Then Test.OscillateBatchTests = 1
        txtOscillateBatchTests.Text = CStr(Test.OscillateBatchTests)
        txtDynamicReferenceFile.Text = FormatCaption("", Test.DynamicReferenceFile, 40)
        txtDynamicReferenceFile.Enabled = False

        'Display the area function file details in the box.
        txtAreaFunctionFile.Text = Test.AreaFunctionFile
        txtAreaFunctionFile.Enabled = False

        ' A resolution of 0 or 1 means normal resolution, and 0 is stored back as 1. Any other
        ' value, such as the 0.1 written by InitialiseVariables, ticks the high-resolution box.
        If Test.OscillateResolution = 1 Or Test.OscillateResolution = 0 Then
            chkHiRes.Checked = False
            Test.OscillateResolution = 1
        Else
            chkHiRes.Checked = True
        End If
        txtScanComment.Text = Test.OscillateComment

        txtPlateGap.Text = Test.PlateGap
        txtPlateDiameter.Text = Test.PlateDiameter
        txtSpecimenDensity.Text = Test.SpecimenDensity
        txtDetailTemperature.Text = Test.DetailTemperature
        txtProbeGaugeFactorReal.Text = Test.ProbeGaugeFactorReal
        txtProbeGaugeFactorImag.Text = Test.ProbeGaugeFactorImag

        ' Keeps the reference selections on the instrument form in step when the Controller window
        ' is open.
        If FormOpen("Controller") = True Then
            frmInstrument.cmbFReference.Text = Test.AcquisitionFReference
            frmInstrument.cmbDReference.Text = Test.AcquisitionDReference
        End If

        ' The set point depends on the control method. Rheology and MEMS use half the present
        ' depth range in um (a range of 50 gives 25). Force and Depth use the stability force in
        ' mN.
        Select Case Test.AcquisitionControlMethod
            Case Is = "Rheology", "MEMS"
                txtSetPoint.Text = DepthSensor.PresentRange / 2
                lblSetPointUnits.Text = "um"
            Case Is = "Force", "Depth"
                txtSetPoint.Text = Setup.StabilityForce
                lblSetPointUnits.Text = "mN"
            Case Is = "Depth"
                txtSetPoint.Text = Setup.StabilityForce
                lblSetPointUnits.Text = "um"
        End Select

    End Sub

    ''' <summary>
    ''' Val returns 0 for blank or non-numeric text, so an empty box stores 0. For averages, that 0
    ''' becomes 1 the next time InitialiseFieldContents runs.
    ''' </summary>
    Public Sub InitialiseVariables()
        Test.IndenterType = cmbProbeType.Text
        Test.OscillateWaveType = cmbOscillateWaveType.Text
        Test.OscillateMaxFrequency = Val(cmbOscillateMaxFrequency.Text)
        Test.AcquisitionFReference = cmbFReference.Text
        Test.AcquisitionDReference = cmbDReference.Text

        Test.OscillateWaveAmplitude = Val(hsbAmplitude.Value)

        ' The checks run in order, so if several options were checked the last match wins. If none
        ' is checked, the previous method stays in Test.
        If optForceControl.Checked = True Then Test.AcquisitionControlMethod = "Force"
        If optDepthControl.Checked = True Then Test.AcquisitionControlMethod = "Depth"
        If optMEMSControl.Checked = True Then Test.AcquisitionControlMethod = "MEMS"
        If optRheologyControl.Checked = True Then Test.AcquisitionControlMethod = "Rheology"

        Test.OscillateScanAverages = Val(txtOscillateScanAverages.Text)
        Test.OscillateScanDt = Val(txtOscillateScanDt.Text)
        Test.OscillateBatchTests = Val(txtOscillateBatchTests.Text)

        ' High resolution is stored as 0.1 and normal as 1, the values InitialiseFieldContents
        ' tests for.
        If chkHiRes.Checked = True Then
            Test.OscillateResolution = 0.1
        Else
            Test.OscillateResolution = 1
        End If

        Test.OscillateComment = txtScanComment.Text

        Test.PlateGap = Val(txtPlateGap.Text)
        Test.PlateDiameter = Val(txtPlateDiameter.Text)
        Test.SpecimenDensity = Val(txtSpecimenDensity.Text)
        Test.DetailTemperature = Val(txtDetailTemperature.Text)
        Test.ProbeGaugeFactorReal = Val(txtProbeGaugeFactorReal.Text)
        Test.ProbeGaugeFactorImag = Val(txtProbeGaugeFactorImag.Text)
    End Sub

    ''' <summary>
    ''' Handles both the Close button and the close image. While the indenter is at the surface or
    ''' gap, the window closes only when DisplayMessage returns 1.
    ''' </summary>
    Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click, imgClose.Click
        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
            If DisplayMessage("Indenter is still in contact with specimen." & vbCrLf & _
                              "Continue with close?", 1, "Caution") = 1 Then Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmDynamic_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is read and written back unchanged, so this handler never stops the close.
        Dim Cancel = eventArgs.Cancel
        Dim UnloadMode = eventArgs.CloseReason

        ' The flag is raised only while the charts are hidden and is cleared again before the main
        ' menu is updated.
        gblProcessCancelled = True 'Prevent event loops or variable updates
        ' Saves the position in the "Left:Top" form that frmDynamic_Load reads back.
        Setup.WindowManual = CStr(Me.Left) & ":" & CStr(Me.Top) 'Store current screen position
        If Plot0.Visible = True Then Plot0.Visible = False 'Close unused charts
        If frmData.Visible = True Then frmData.Visible = False 'Close unused charts
        gblProcessCancelled = False 'Prevent event loops or variable updates, finished with updates

        ' Re-enables both test launch buttons on the main menu and gives focus to the dynamic one.
        frmMainMenu.cmdStatic.Enabled = True
        frmMainMenu.cmdDynamic.Enabled = True
        frmMainMenu.cmdDynamic.Focus()
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' True locks every command except Actuator Stop, which is enabled so a running scan can be
    ''' halted. False enables commands from the control method and from whether the indenter is at
    ''' Surface or Gap (in contact).
    ''' </summary>
    Private Sub SetButtonPermissions(ByVal LockButtons As Boolean)
        If LockButtons = True Then
            cmdSave.Enabled = False
            cmdOpen.Enabled = False
            cmdCalculate.Enabled = False
            cmdClose.Enabled = False
            fraWavePattern.Enabled = False
            cmdScanStart.Enabled = False

            cmdAutoSurfaceFind.Enabled = False
            cmdSurfaceApproach.Enabled = False
            cmdSetForce.Enabled = False
            cmdZeroForce.Enabled = False
            cmdZeroDepth.Enabled = False
            cmdActuatorStop.Enabled = True
        Else
            Select Case Test.AcquisitionControlMethod
                Case Is = "Force"
                    ' In contact, approach and surface find are disabled and set-force and scan
                    ' are enabled. Out of contact, the reverse applies.
                    If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                        cmdSurfaceApproach.Enabled = False
                        cmdAutoSurfaceFind.Enabled = False
                        cmdSetForce.Enabled = True
                        cmdActuatorStop.Enabled = True
                        cmdZeroForce.Enabled = False
                        cmdZeroDepth.Enabled = True
                        cmdScanStart.Enabled = True
                    Else
                        cmdSurfaceApproach.Enabled = True
                        cmdAutoSurfaceFind.Enabled = True
                        cmdSetForce.Enabled = False
                        cmdActuatorStop.Enabled = True
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True
                        cmdScanStart.Enabled = False
                    End If
                    lblSetPointUnits.Text = "mN"
                Case Is = "MEMS", "Rheology"
                    If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                        cmdAutoSurfaceFind.Enabled = False
                        cmdSurfaceApproach.Enabled = False
                        cmdSetForce.Enabled = True
                        cmdActuatorStop.Enabled = True
                        lblSetPointUnits.Text = "um"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = False
                        cmdScanStart.Enabled = True
                    Else
                        cmdAutoSurfaceFind.Enabled = True
                        cmdSurfaceApproach.Enabled = True
                        cmdSetForce.Enabled = False
                        cmdActuatorStop.Enabled = False
                        lblSetPointUnits.Text = "um"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True
                        cmdScanStart.Enabled = False
                    End If
                Case Is = "Depth"
                    ' Depth control while in contact but with the test still under force control
                    ' is treated like being out of contact: approach is offered and scan start is
                    ' disabled.
                    If (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") And State.TestControlMethod = "Force" Then
                        cmdAutoSurfaceFind.Enabled = True
                        cmdSurfaceApproach.Enabled = True
                        cmdSetForce.Enabled = False
                        cmdActuatorStop.Enabled = False
                        lblSetPointUnits.Text = "mN"
                        cmdZeroForce.Enabled = True
                        cmdZeroDepth.Enabled = True
                        cmdScanStart.Enabled = False
                    Else
                        If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                            cmdAutoSurfaceFind.Enabled = False
                            cmdSurfaceApproach.Enabled = False
                            cmdSetForce.Enabled = True
                            cmdActuatorStop.Enabled = True
                            lblSetPointUnits.Text = "um"
                            cmdZeroForce.Enabled = True
                            cmdZeroDepth.Enabled = False
                            cmdScanStart.Enabled = True
                        Else
                            cmdAutoSurfaceFind.Enabled = True
                            cmdSurfaceApproach.Enabled = True
                            cmdSetForce.Enabled = False
                            cmdActuatorStop.Enabled = False
                            lblSetPointUnits.Text = "mN"
                            cmdZeroForce.Enabled = True
                            cmdZeroDepth.Enabled = True
                            cmdScanStart.Enabled = False
                        End If
                    End If
            End Select

            fraWavePattern.Enabled = True
            cmdSave.Enabled = True
            cmdOpen.Enabled = True
            cmdCalculate.Enabled = True
            cmdClose.Enabled = True

            ' Each control option is re-checked from Test.AcquisitionControlMethod. An unlicensed
            ' option is unchecked and disabled, so with Depth selected but no "DC" licence, no
            ' option is left checked.
            If Test.AcquisitionControlMethod = "Force" Then
                optForceControl.Checked = True
                optDepthControl.Checked = False
                optMEMSControl.Checked = False
                optRheologyControl.Checked = False
            End If

            If LicenceGranted("DC") Then
                If Test.AcquisitionControlMethod = "Depth" Then
                    optForceControl.Checked = False
                    optDepthControl.Checked = True
                    optMEMSControl.Checked = False
                    optRheologyControl.Checked = False
                End If
                optDepthControl.Enabled = True
            Else
                optDepthControl.Checked = False
                optDepthControl.Enabled = False
            End If

            If LicenceGranted("ME") Then
                If Test.AcquisitionControlMethod = "MEMS" Then
                    optForceControl.Checked = False
                    optDepthControl.Checked = False
                    optMEMSControl.Checked = True
                    optRheologyControl.Checked = False
                End If
                optMEMSControl.Enabled = True
            Else
                optMEMSControl.Checked = False
                optMEMSControl.Enabled = False
            End If

            If LicenceGranted("RH") Then
                If Test.AcquisitionControlMethod = "Rheology" Then
                    optForceControl.Checked = False
                    optDepthControl.Checked = False
                    optMEMSControl.Checked = False
                    optRheologyControl.Checked = True
                End If
                optRheologyControl.Enabled = True
            Else
                optRheologyControl.Checked = False
                optRheologyControl.Enabled = False
            End If

            'Can't let the operator seek surface if the indenter is already at the surface
            If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                cmdAutoSurfaceFind.Enabled = False
                cmdActuatorStop.Enabled = True
            End If

            ' The instrument form's own permissions are refreshed only on unlock, not when the
            ' buttons are locked.
            frmInstrument.SetButtonPermissions(False)
        End If

        ' The label prefix follows the indenter type: "Plate" gives "Plate position:", and every
        ' other type gives "Probe position:".
        Select Case Test.IndenterType 'Update the classification of indenter whenever a command is issued
            Case Is = "Plate"
                lblProgress.Text = "Plate position: " & State.IndenterPosition
            Case Else
                lblProgress.Text = "Probe position: " & State.IndenterPosition
        End Select
        ' Processes pending messages so the button states and label repaint before any long
        ' operation that follows.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The order matters. Buttons are locked before the fields are read into Test, and the
    ''' instrument timer is stopped before the scan. Both are restored afterwards.
    ''' </summary>
    Private Sub cmdScanStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScanStart.Click
        gblProcessCancelled = False 'Initialise prior to window opening
        SetButtonPermissions(True)
        InitialiseVariables()
        InstrumentTimer("Disabled")
        PerformDynamicScanTest()
        SetButtonPermissions(False)
        ' The timer is not restarted while the Analysis, Modelling or Theory window is open. The
        ' empty Then branch is what skips it.
        If FormOpen("Analysis") Or FormOpen("Modelling") Or FormOpen("Theory") Then
        Else
            InstrumentTimer("Enabled")
        End If
    End Sub
#End Region
End Class
