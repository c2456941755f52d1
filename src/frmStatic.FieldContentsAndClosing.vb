#Region "Imports statements"

Imports System.Math
Imports System.IO
Imports System.Drawing.Rectangle
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Imports NationalInstruments.DAQmx

#End Region

Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form

#Region "Form-level variables"
#End Region

#Region "Subroutine for populating form fields"
    ''' <summary>
    ''' Copies the current Test, Setup and sensor values into the controls, tab by tab, and sets
    ''' visibility and enabled state for each instrument type and licence.
    ''' </summary>
    Public Sub InitialiseFieldContents()

        'Initialises the content of form fields.
        'Acquires initial values by copying values from 'gblTest.' variables.

        'Use default values from gblTest variables
        'Subsequent file-load will populate with actual values stored in data file header
        'Start with tab 1
        txtDetailTitle.Text = Test.DetailTitle
        txtDetailProject.Text = Test.DetailProject
        txtDetailOperator.Text = Test.DetailOperator
        txtDetailMaterial.Text = Test.DetailMaterial
        If Test.DetailDate = Nothing Then
            dtpDetailDate.Value = Today
        Else
            ' A non-empty DetailDate must convert to a date, or this assignment throws.
            dtpDetailDate.Value = Test.DetailDate
        End If
        txtDetailComments.Text = Test.DetailComments
        txtDetailTemperature.Text = Test.DetailTemperature
        txtDetailSpecimenReference.Text = Test.DetailSpecimenReference

        ' The advanced-user flag comes from Setup rather than Test, so it is shared by every test
        ' file.
        chkInstrumentAdvancedUser.Checked = Setup.InstrumentAdvancedUser

        'Now tab 2
        cmbAcquisitionControlMethod.Text = Test.AcquisitionControlMethod
        ' Other applications leave the visibility of the control method as designed.
        Select Case Setup.SoftwareApplication
            Case "UMIS", "IBIS", "MFR"
                'only UMIS has an Acquisition Control Method. It is an option for IBIS, but we do not make any software that has it.
                If LicenceGranted("DC") = True Or LicenceGranted("ME") = True Or LicenceGranted("RH") = True Then
                    cmbAcquisitionControlMethod.Visible = True
                    lblAcquisitionControlMethod.Visible = True
                Else
                    cmbAcquisitionControlMethod.Visible = False
                    lblAcquisitionControlMethod.Visible = False
                End If
        End Select

        txtAcquisitionStartDelay.Text = Test.AcquisitionStartDelay
        ' "##0.000" always shows three decimals, for example 0.5 becomes "0.500" and 0 becomes
        ' "0.000".
        txtAcquisitionInitialContactForce.Text = VB6.Format(Test.AcquisitionInitialContactForce, "##0.000")
        txtAcquisitionPreloadTime.Text = Test.AcquisitionPreLoadTime
        cmbAcquisitionProgression.Text = Test.AcquisitionProgression
        txtAcquisitionNumberOfIncrements.Text = VB6.Format(Test.AcquisitionNumberOfIncrements, "##0")
        txtAcquisitionMaximum.Text = VB6.Format(Test.AcquisitionMaximum, "##0.000")
        txtAcquisitionDelta.Text = VB6.Format(Test.AcquisitionDelta, "##0.00")
        txtAcquisitionHoldAtMaximum.Text = VB6.Format(Test.AcquisitionHoldAtMaximum, "##0.0")
        txtAcquisitionPointsAtMaximum.Text = VB6.Format(Test.AcquisitionPointsAtMaximum, "##0")
        txtAcquisitionHoldAtMinimum.Text = VB6.Format(Test.AcquisitionHoldAtMinimum, "##0.0")
        txtAcquisitionPointsAtMinimum.Text = VB6.Format(Test.AcquisitionPointsAtMinimum, "##0")
        txtAcquisitionNumberOfDecrements.Text = VB6.Format(Test.AcquisitionNumberOfDecrements, "##0")
        txtAcquisitionPercentUnload.Text = VB6.Format(Test.AcquisitionPercentUnload, "##0")

        chkAcquisitionUnloadOnIncrements.Checked = Test.AcquisitionUnloadOnIncrements

        ' UCase makes the match case-insensitive, so a script named IBIS.SCP in any folder is
        ' shown blank.
        If UCase(My.Computer.FileSystem.GetName(Test.AcquisitionScriptFile)) = "IBIS.SCP" Or Test.AcquisitionScriptFile = "" Then
            'Initialise to nothing if the name is equal to IBIS's default script file name or if its name hasn't been set.
            txtAcquisitionScriptFile.Text = ""
        Else
            txtAcquisitionScriptFile.Text = FormatCaption("", Test.AcquisitionScriptFile, 40)
        End If
        'Don't let it be modified directly.
        txtAcquisitionScriptFile.Enabled = False

        cmbFReference.Text = Test.AcquisitionFReference
        cmbDReference.Text = Test.AcquisitionDReference

        cmbAcquisitionLoadRateMethod.Text = Test.AcquisitionLoadRateMethod
        txtAcquisitionLoadRateValue.Text = VB6.Format(Test.AcquisitionLoadRateValue, "###0.000")
        ' Closed Loop, (None) and Coarse blank the value just formatted above and lock the box.
        ' Text that matches no case leaves the units label and enabled state as they were.
        Select Case cmbAcquisitionLoadRateMethod.Text
            Case "Closed Loop"
                lblAcquisitionLoadRateUnits.Text = "C/L"
                txtAcquisitionLoadRateValue.Enabled = False
                txtAcquisitionLoadRateValue.Text = ""
            Case "Rapid"
                lblAcquisitionLoadRateUnits.Text = "N/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "Force"
                lblAcquisitionLoadRateUnits.Text = "mN/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "Depth"
                lblAcquisitionLoadRateUnits.Text = "um/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "Strainh"
                lblAcquisitionLoadRateUnits.Text = "%/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "StrainP"
                lblAcquisitionLoadRateUnits.Text = "%/s"
                txtAcquisitionLoadRateValue.Enabled = True
            Case "(None)"
                lblAcquisitionLoadRateUnits.Text = "---"
                txtAcquisitionLoadRateValue.Enabled = False
                txtAcquisitionLoadRateValue.Text = ""
            Case "Coarse"
                lblAcquisitionLoadRateUnits.Text = "--"
                txtAcquisitionLoadRateValue.Enabled = False
                txtAcquisitionLoadRateValue.Text = ""
        End Select

        txtScratchVelocity.Text = VB6.Format(Test.ScratchVelocity, "###0.00")
        txtScratchTraverse.Text = VB6.Format(Test.ScratchTraverse, "###0.00")

        txtScratchWearPasses.Text = VB6.Format(Test.ScratchWearPasses, "###0")
        txtScratchWearOffset.Text = VB6.Format(Test.ScratchWearOffset, "##0.000")
        cmbScratchDirection.Text = Test.ScratchDirection

        chkScratchPreScan.Checked = Test.ScratchPreScan

        ' Without an installed sensor the box is forced off, whatever Test.ScratchEnable holds.
        If OptionSensor.SensorInstalled = True Then
            chkScratchEnable.Checked = Test.ScratchEnable
            chkScratchEnable.Enabled = True
        Else
            'Allow scratch test to proceed without a scratch sensor
            'Even in simulation, calibration record may indicate an enabled scratch sensor
            'Disable for wear and positioning enable (data recording).
            chkScratchEnable.Checked = False
            chkScratchEnable.Enabled = False
        End If

        txtWearVelocity.Text = VB6.Format(Test.WearVelocity, "###0.00")
        txtWearTraverse.Text = VB6.Format(Test.WearTraverse, "###0.00")

        txtWearPasses.Text = VB6.Format(Test.WearPasses, "###0.00")
        txtWearOffset.Text = VB6.Format(Test.WearOffset, "###0.00")

        chkWearEnable.Checked = Test.WearEnable

        chkAcquisitionAEEnable.Checked = Test.AcquisitionAEEnable
        chkAcquisitionAIEnable.Checked = Test.AcquisitionAIEnable

        chkAcquisitionTempEnable.Checked = Test.AcquisitionTempEnable

        chkAcquisitionDisableDepthSensorReset.Checked = Test.AcquisitionDisableDepthSensorReset

        chkAcquisitionPreContact.Checked = Test.AcquisitionPreContact

        txtPositionPerLine.Text = VB6.Format(Test.PositionPerLine, "##0")
        cmbPositionDirection.Text = Test.PositionDirection
        txtPositionInterval.Text = VB6.Format(Test.PositionInterval, "##0.0")
        txtPositionDelay.Text = VB6.Format(Test.PositionDelay, "##0.0")

        'Don't let the user modify the file name here. Want them to use the browse button instead.
        'This also allows us to scroll horizontally to read the end of the location file name.
        txtPositionMapFile.Text = FormatCaption("", Test.PositionMapFile, 40)
        txtPositionMapFile.Enabled = False

        txtPositionOffsetX.Text = VB6.Format(Test.PositionOffsetX, "##0.0")
        txtPositionOffsetY.Text = VB6.Format(Test.PositionOffsetY, "##0.0")
        txtPositionOffsetAutoFind.Text = VB6.Format(Test.PositionOffsetAutoFind, "##0.0")

        If Test.PositionRecordedPosition = "Accumulated" Then
            cmbPositionRecordedPosition.Text = Test.PositionRecordedPosition
        Else
            ' Only Accumulated keeps the stored recorded position. Left maps to X; any other
            ' direction, including an empty one, maps to Y.
            If Test.PositionDirection = "Left" Then
                cmbPositionRecordedPosition.Text = "X"
            Else
                cmbPositionRecordedPosition.Text = "Y"
            End If
        End If

        txtPositionRecordedDelta.Text = VB6.Format(Test.PositionRecordedDelta, "##0.000")

        chkPositionReturn.Checked = Test.PositionReturn

        chkPositionAutoFind.Checked = Test.PositionAutoFind

        chkPositionAutoScope.Checked = Test.PositionAutoScope

        txtPositionZClearance.Text = Test.PositionZClearance

        If Test.PositionMethod = "Line" Then
            optLine.Checked = True
        End If
        ' A method other than Line, Area or Map ticks none of these options.
        If Test.PositionMethod = "Area" Then
            optArea.Checked = True
        End If
        If Test.PositionMethod = "Map" Then
            optMap.Checked = True
        End If

        'Now tab 3
        txtSpecimenElasticModulus.Text = VB6.Format(Test.SpecimenElasticModulus, "###0.000")
        txtSpecimenPoissonsRatio.Text = VB6.Format(Test.SpecimenPoissonsRatio, "##0.00")
        txtSpecimenHardness.Text = VB6.Format(Test.SpecimenHardness, "##0.000")
        txtSpecimenLossModulus.Text = VB6.Format(Test.SpecimenLossModulus, "###0.000")
        txtSpecimenDensity.Text = VB6.Format(Test.SpecimenDensity, "###0.000")
        txtSpecimenStrainIndex.Text = VB6.Format(Test.SpecimenStrainIndex, "#0.00")
        txtSpecimenYieldStress.Text = VB6.Format(Test.SpecimenYieldStress, "#0.00")

        'Whether there's a reference to another sensor is now taken care of in the Read-File routine
        'No need to worry about it here
        'This is to accommodate data analyis of an indenter test against a reference specimen.

        If State.SoftwareProgramKey = "Unregistered version" _
        Or State.SoftwareProgramKey = "Analysis version" Then
            ' Unregistered and analysis versions never show the range switches.
            chkForceRangeHigh.Visible = False
            chkDepthRangeHigh.Visible = False
        Else
            ' UMIS still shows both range boxes, but the user cannot change them.
            If Setup.SoftwareApplication = "UMIS" Then
                chkForceRangeHigh.Enabled = False ' Because this is controlled automatically as such instruments only ever have a single low force range.
                chkDepthRangeHigh.Enabled = False
            End If
            chkForceRangeHigh.Visible = True
            chkDepthRangeHigh.Visible = True
        End If
        ' These captions last only when the application is not UMIS, IBIS or MFR; the Select below
        ' overwrites both of them for those three.
        chkForceRangeHigh.Text = "Force x" & VB6.Format(ForceSensor.PresentRangeSwitch, "#0.0") ' Force sensor PresentRangeSwitch appropriate to chosen units in Read-File
        chkDepthRangeHigh.Text = "Depth x" & VB6.Format(DepthSensor.PresentRangeSwitch, "#0.0") ' Depth sensor PresentRangeSwitch appropriate to chosen units in Read-File


        'DepthSensor.PresentRangeSwitch seem not initialized properly when opens an existing test file
        'modified range switch settings for static test


        Select Case Setup.SoftwareApplication
            Case "UMIS"
                ForceSensor.CheckRange("Force", 0, False)
                DepthSensor.CheckRange("Depth", 0, False)
                ' CheckRange runs first, so these captions show the ranges it leaves in
                ' ForceSensor and DepthSensor, not the ones read earlier.
                chkForceRangeHigh.Text = "Force " & VB6.Format(RoundDown(ForceSensor.PresentRange, 0), "##0.0") ' ForceSensor.PresentRange should have previously been set ok.
                chkDepthRangeHigh.Text = "Depth " & VB6.Format(RoundDown(DepthSensor.PresentRange, 0), "##0.0") ' DepthSensor.PresentRange should have previously been set ok.
            Case "IBIS", "MFR"
                chkForceRangeHigh.Text = "Force x" & VB6.Format(ForceSensor.RangeMultiplierB, "##0.0")
                chkDepthRangeHigh.Text = "Depth x" & VB6.Format(DepthSensor.RangeMultiplierB, "##0.0")
                ' The box is ticked only when the stored switch equals RangeMultiplierB exactly;
                ' any other value, including zero, leaves it unticked.
                If Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB Then
                    chkForceRangeHigh.Checked = True
                Else
                    chkForceRangeHigh.Checked = False
                End If
                If Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierB Then
                    chkDepthRangeHigh.Checked = True
                Else
                    chkDepthRangeHigh.Checked = False
                End If
        End Select

        'Now tab 4
        cmbIndenterType.Text = Test.IndenterType
        ' Called after the indenter type text is set, so it works on the loaded type.
        CheckIndenterType()
        txtIndenterID.Text = Test.IndenterID

        'Don't let it be modified directly.
        txtAreaFunctionFile.Text = FormatCaption("", Test.AreaFunctionFile, 40)
        txtAreaFunctionFile.Enabled = False

        'Check for error in DS data file for 3-tangent indenter
        If Test.IndenterAngle2 <> 0 Then
            ' A second angle is joined after a comma. For example, 65.3 and 70.2 give
            ' "65.300,70.200", while 65.3 with a zero second angle gives just "65.300".
            txtIndenterAngle.Text = VB6.Format(Test.IndenterAngle, "###0.000") & "," & VB6.Format(Test.IndenterAngle2, "###0.000")
        Else
            txtIndenterAngle.Text = VB6.Format(Test.IndenterAngle, "###0.000")
        End If
        txtIndenter_Eta.Text = VB6.Format(Test.Indenter_Eta, "##0.000")
        txtIndenter_Beta.Text = VB6.Format(Test.Indenter_Beta, "##0.000")

        txtIndenterModulus.Text = VB6.Format(Test.IndenterModulus, "##0.000")
        txtIndenterPoissonsRatio.Text = VB6.Format(Test.IndenterPoissonsRatio, "##0.000")

        txtPlateDiameter.Text = VB6.Format(Test.PlateDiameter, "##0.000")
        txtPlateGap.Text = VB6.Format(Test.PlateGap, "##0.000")

        cmbCantileverType.Text = Test.CantileverType
        txtCantileverLength.Text = VB6.Format(Test.CantileverLength, "###0.000")
        txtCantileverWidth.Text = VB6.Format(Test.CantileverWidth, "###0.000")
        txtCantileverThickness.Text = VB6.Format(Test.CantileverThickness, "###0.000")
        txtProbeGaugeFactorReal.Text = VB6.Format(Test.ProbeGaugeFactorReal, "###0.000")
        txtProbeGaugeFactorImag.Text = VB6.Format(Test.ProbeGaugeFactorImag, "###0.000")

        'Hide advanced inputs relevant only to Tcl-macro tests
        txtIndenter_B.Visible = False
        txtIndenter_n.Visible = False
        lblIndenter_n.Visible = False
        lblIndenter_B.Visible = False
        lblm.Visible = False

        ' For loading from file
        txtAcquisitionStartDelay.ValidatingType = GetType(DateTime)
        txtAcquisitionPreloadTime.ValidatingType = GetType(DateTime)

    End Sub
#End Region

    Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click, imgClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the window position, hides the plot and data windows and returns control to the main
    ''' menu.
    ''' </summary>
    Private Sub frmStatic_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel

        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason


        ' InitialiseVariables runs before the window position and the other forms are touched.
        Call InitialiseVariables()

        ' The position is stored as "Left:Top", for example 120 and 80 give "120:80".
        Setup.WindowScheduled = Me.Left & ":" & Me.Top

        If Plot0.Visible = True Then
            Plot0.Visible = False
        End If

        If frmData.Visible = True Then
            frmData.Visible = False
        End If

        ' The cancel flag is cleared, so the next process on the main menu starts uncancelled.
        gblProcessCancelled = False

        frmInstrument.Visible = True
        frmMainMenu.cmdStatic.Enabled = True
        frmMainMenu.cmdDynamic.Enabled = True
        ' Focus comes after the buttons are enabled, because a disabled control cannot take focus.
        frmMainMenu.cmdStatic.Focus()

        ' Cancel is written back unchanged, so this handler never stops the form from closing.
        eventArgs.Cancel = Cancel
    End Sub


End Class
