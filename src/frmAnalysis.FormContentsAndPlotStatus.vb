' Loads the analysis form's controls from the current test, the sensors and the setup when the
' form opens, and later syncs each plot's display flags from that plot's own checkboxes.
' InitialiseFormContents also writes defaults back into Test when eta, beta, unload percent or
' compliance are zero, so opening the form can change the test's values. It calls
' ResetDataFileArray before reading the column headers in garrReadData, and uses them to fill the
' axis combos and set the axes of all four plots. ReSetPlotStatus applies one plot's checkbox
' states, chosen by plot number, and can relabel that plot's option button.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math

Partial Friend Class frmAnalysis
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Combo lists here are built only with Items.Add, so each call appends to whatever the lists
	''' already hold. Many lists depend on Test.IndenterType, so that value must be set before this
	''' runs.
	''' </summary>
	Private Sub InitialiseFormContents()
        ''Has two purposes -
        ''1) Set up controls in frmAnalysis right now, when it first opens.
        ''2) Examine controls in frmAnalysis for changes and apply when entry is complete.
		
		''Setting up should be in the form Initialisation routine.
		''Changing should be in the TextBox_Validation routine.
		''
		IsInitializing = True
		''by setting IsInitializing = True, we bypass the fancy formatting of the textbox entry
		''in the Validate subs, since they will run AFTER this sub.
		
		'This first part of the sub has to do with the setup section
		'of the Analysis Input Form.
		
		'''Initial Penetration Detection and related analysis parameters
		txthiNum.Text = CStr(Test.Analysis_hiPoints)
		chkInitialPenetration.Checked = Test.Analysis_hiEnable
        cmbhiRegression.Items.Add("Linear")
        cmbhiRegression.Items.Add("Poly2")
        cmbhiRegression.Items.Add("Power")
        cmbhiRegression.Items.Add("Log")
        cmbhiRegression.Items.Add("PreContact")
        cmbhiRegression.Items.Add("(None)")
        cmbhiRegression.Text = Test.Analysis_hiMethod
		
		'''Compliance (Cf) and related analysis parameters
		chkCompliance.Checked = Test.Analysis_CfEnable
		chkScratchSlopeEnable.Checked = Test.ScratchSlopeEnable
		' The "###0.00000" pattern always gives at least one integer digit and five decimals; for
		' example, 0.0123 is shown as "0.01230".
		txtScratchSlope.Text = VB6.Format(Test.ScratchSlope, "###0.00000")
		If Test.ScratchEnable Then
			chkScratchSlopeEnable.Visible = True
			txtScratchSlope.Visible = True
			lblScratchSlopeUnits.Visible = True
			' In scratch tests a zero Cf, or the Default.tst beside the program, shows the option
			' sensor's compliance and leaves Test.Analysis_Cf unchanged; otherwise the test's own
			' value is shown. Red text marks the scratch test's compliance.
			If Test.Analysis_Cf = 0 Or State.TestParameterFile = (My.Application.Info.DirectoryPath & "\Default.tst") Then
				'don't use test's value unless it's zero, which implies it's a new test
				txtCf.Text = VB6.Format(OptionSensor.Compliance, "0.000000")
			Else
				txtCf.Text = VB6.Format(Test.Analysis_Cf, "0.000000")
			End If
            txtCf.ForeColor = Color.Red
        Else
			' Unlike the scratch branch above, this one stores DepthSensor.Compliance in
			' Test.Analysis_Cf itself, so a new non-scratch test keeps the sensor value after the
			' form opens.
			If Test.Analysis_Cf = 0 Or State.TestParameterFile = (My.Application.Info.DirectoryPath & "\Default.tst") Then
				'don't use test's value unless it's zero, which implies it's a new test
                Test.Analysis_Cf = DepthSensor.Compliance
			End If
            txtCf.Text = VB6.Format(Test.Analysis_Cf, "0.000000")
            chkScratchSlopeEnable.Visible = False
            txtScratchSlope.Visible = False
            lblScratchSlopeUnits.Visible = False
			txtCf.ForeColor = Color.Black
		End If
		
		'''Indenter geometry parameters
		If Test.Indenter_Eta = 0 Then
			Select Case Test.IndenterType
				Case "Sphere"
					Test.Indenter_Eta = "0.75"
				Case "Berkovich", "Knoop", "Vickers", "Cube", "Cone", "Cube45"
					Test.Indenter_Eta = "0.72"
				Case "Punch"
					Test.Indenter_Eta = "1"
			End Select
		End If
        txteta.Text = CStr(Test.Indenter_Eta)
		' Cone shares eta 0.72 with the pyramidal group above but takes beta 1 here with Sphere
		' and Punch. Unlisted types keep zero.
		If Test.Indenter_Beta = 0 Then
			Select Case Test.IndenterType
                Case "Sphere", "Cone", "Punch"
                    Test.Indenter_Beta = "1"
                Case "Berkovich", "Knoop", "Vickers", "Cube", "Cube45"
                    Test.Indenter_Beta = 1.034
            End Select
        End If
		txtBeta.Text = CStr(Test.Indenter_Beta)
        ' For ForceCal, Other, DepthCal and LISA, the Select below overwrites this default with
        ' 100. Only the Case Else value of 30 lasts, for example for a Berkovich test saved with
        ' zero.
        If Test.Analysis_UnloadPercent = 0 Then
            Select Case Test.IndenterType
                    Case "ForceCal", "Other"
                        Test.Analysis_UnloadPercent = 100
                    Case "DepthCal", "LISA"
                        Test.Analysis_UnloadPercent = Test.AcquisitionPointsAtMaximum
                    Case Else
                        Test.Analysis_UnloadPercent = 30
            End Select
		End If

        ' Calibration and LISA types are forced to 100 percent and the entry is locked. Other
        ' types show their stored or defaulted percent and stay editable.
        Select Case Test.IndenterType
            Case "ForceCal", "Other"
                Test.Analysis_UnloadPercent = 100
                txthpNum.Text = CStr(Test.Analysis_UnloadPercent)
                txthpNum.Enabled = False
            Case "DepthCal", "LISA"
                Test.Analysis_UnloadPercent = 100
                txthpNum.Text = CStr(Test.Analysis_UnloadPercent)
                txthpNum.Enabled = False
            Case Else
                txthpNum.Text = CStr(Test.Analysis_UnloadPercent)
                txthpNum.Enabled = True
        End Select
        ' Calibration and LISA types get a different unload fit list, which includes "Linear-0"
        ' and leaves out Power and Single.
        Select Case Test.IndenterType
            Case "DepthCal", "ForceCal", "Other", "LISA"
                cmbhpRegression.Items.Add("Linear-0")
                cmbhpRegression.Items.Add("Linear")
                cmbhpRegression.Items.Add("Poly2")
            Case Else
                cmbhpRegression.Items.Add("Linear")
                cmbhpRegression.Items.Add("Poly2")
                cmbhpRegression.Items.Add("Power")
                cmbhpRegression.Items.Add("Single")
        End Select
        cmbhpRegression.Text = Test.Analysis_UnloadMethod
        ' The power fit options frame needs all three conditions: Power fitting, an advanced user,
        ' and a Static analysis.
        If cmbhpRegression.Text = "Power" And Setup.InstrumentAdvancedUser And Test.Analysis_Type = "Static" Then
            fraPowerFitOptions.Visible = True
        Else
            fraPowerFitOptions.Visible = False
        End If

		'''Power fit (RlxA, Rlxm, Rlxhr, or convergence) and related analysis parameters
		txtRlxA.Text = CStr(Test.Analysis_RlxA)
		txtRlxm.Text = CStr(Test.Analysis_Rlxm)
		txtRlxhr.Text = CStr(Test.Analysis_Rlxhr)
		txtConvergence.Text = CStr(Test.Analysis_Convergence)
		
		'''Area function file and ID
		txtAreaFunctionFile.Text = FormatCaption("", Test.AreaFunctionFile, 40)
		
		'''Area function correction parameters
        chkAreaCorrection.Checked = Test.Analysis_AonAiEnable
		' The same Poisson's ratio fills both the modulus entry and the area correction entry, so
		' the two boxes start equal.
		txtnuSpecimen.Text = CStr(Test.SpecimenPoissonsRatio)
		txtESpecimen.Text = CStr(Test.SpecimenElasticModulus)
		txtnuSpecimenArea.Text = CStr(Test.SpecimenPoissonsRatio)
		txtHSpecimen.Text = CStr(Test.SpecimenHardness)
		optModulus.Checked = True
		cmbAreaFit.Items.Add("(None)")
		cmbAreaFit.Items.Add("Power")
        cmbAreaFit.Items.Add("MultiLinear")
        ' Truncation is offered only for these four indenter types, so the position of each later
        ' item in the list differs by one between indenter types.
        If Test.IndenterType = "Berkovich" Or Test.IndenterType = "Cube" Or Test.IndenterType = "Cube45" Or Test.IndenterType = "Sphere" Then
            cmbAreaFit.Items.Add("Truncation")
        End If
        cmbAreaFit.Items.Add("3 point")
        cmbAreaFit.Items.Add("5 point")
        cmbAreaFit.Items.Add("7 point")
        cmbAreaFit.Items.Add("Linear")
        cmbAreaFit.Items.Add("Poly2")
        cmbAreaFit.Items.Add("Poly3")
        cmbAreaFit.Items.Add("Poly4")
        cmbAreaFit.Items.Add("Exponential")

		' The area function array is loaded only when a file is named. The fit combo starts at
		' "(None)" either way.
		If Test.AreaFunctionFile <> "" Then
            ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, False)
            CheckAFNVersion()
        End If
        cmbAreaFit.Text = "(None)"
        txtCFDel.Text = "0"
		
		''Thermal Drift settings
		chkThermalDrift.Checked = Test.Analysis_TDEnable
		' Any TD location other than "Max" or "Unload" leaves both option buttons as they were.
		If Test.Analysis_TDLocation = "Max" Then
			optTDMax.Checked = True
			optTDUnload.Checked = False
		ElseIf Test.Analysis_TDLocation = "Unload" Then 
			optTDMax.Checked = False
			optTDUnload.Checked = True
		End If
		
		''Creep coefficients
		txtE1.Text = VB6.Format(Test.CreepE1, "######0.0000")
		txtE2.Text = VB6.Format(Test.CreepE2, "######0.0000")
		txtViscosity.Text = VB6.Format(Test.CreepViscosity1, "######0.0000")
		txtViscosity2.Text = VB6.Format(Test.CreepViscosity2, "######0.0000")
		txtRelax1.Text = VB6.Format(Test.CreepRelax1, "##0.0000")
		txtRelax2.Text = VB6.Format(Test.CreepRelax2, "##0.0000")
		txtRelax3.Text = VB6.Format(Test.CreepRelax3, "##0.0000")
		txtRelax4.Text = VB6.Format(Test.CreepRelax4, "##0.0000")
		txtTolerance.Text = VB6.Format(Test.CreepTolerance, "##0.0000")
		txtIterations.Text = VB6.Format(Test.CreepIterations, "#####0")
		txtDiscardPoints.Text = VB6.Format(Test.CreepDiscardPoints, "##0")
		cmbCreepModel.Items.Add("Voigt-3")
		cmbCreepModel.Items.Add("Voigt-4")
		cmbCreepModel.Items.Add("Maxwell")
		cmbCreepModel.Text = Test.CreepModel
		' An empty stored creep model falls back to Maxwell.
		If cmbCreepModel.Text = "" Then
			cmbCreepModel.Text = "Maxwell"
		End If
		cmbWeight.Items.Add("High")
		cmbWeight.Items.Add("Low")
		cmbWeight.Items.Add("(None)")
		' The weight selector starts hidden and set to "(None)".
		cmbWeight.Visible = False
		cmbWeight.Text = "(None)"
		lblWeight.Visible = False
		
		'''Force and Depth Sensitivity and DAQ Board Hookup
        If Test.IndenterType = "Sphere" Then
            chkR.Text = "R"
        Else
            chkR.Text = "a"
        End If
        ' A range switch equal to multiplier B selects range B and its calibration factor. Any
        ' other value is treated as range A.
        If Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierB Then
            chkForceRangeB.Checked = True
            txtForceCalA.Text = CStr(ForceSensor.RangeCalFactor_B)
        Else
            chkForceRangeB.Checked = False
            txtForceCalA.Text = CStr(ForceSensor.RangeCalFactor_A)
		End If
        If Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierB Then
            chkDepthRangeB.Checked = True
            txtDepthCal.Text = CStr(DepthSensor.RangeCalFactor_B)
        Else
            chkDepthRangeB.Checked = False
            txtDepthCal.Text = CStr(DepthSensor.RangeCalFactor_A)
		End If

        ' The array must be reset before its column 0 headers are read below.
        ResetDataFileArray()

        Dim ArrayIndex As Integer
		' Row 0 adds "File" to cmbX only, so cmbX holds one more item than cmbY and the same
		' header sits one index lower in cmbY.
		For ArrayIndex = 0 To UBound(garrReadData, 1)
			If ArrayIndex = 0 Then
				cmbX.Items.Add("File")
			Else
                cmbX.Items.Add(garrReadData(ArrayIndex, 0))
                cmbY.Items.Add(garrReadData(ArrayIndex, 0))
            End If
        Next ArrayIndex


        ' The default axes come from fixed header rows: 7 and 8 for most tests, 5 and 6 for
        ' scratch tests. This needs garrReadData to have at least nine rows. LISA uses literal
        ' header names instead.
        Select Case Test.IndenterType
            Case "ForceCal"
                cmbY.Text = garrReadData(7, 0)
                cmbX.Text = garrReadData(8, 0)
            Case "DepthCal"
                cmbY.Text = garrReadData(7, 0)
                cmbX.Text = garrReadData(8, 0)
            Case "LISA"
                cmbY.Text = "h (um)"
                cmbX.Text = "hLISA (um)"
            Case Else
                If Test.ScratchEnable Then
                    cmbY.Text = garrReadData(5, 0)
                    cmbX.Text = garrReadData(6, 0)
                Else
                    cmbY.Text = garrReadData(7, 0)
                    cmbX.Text = garrReadData(8, 0)
                End If
        End Select

        ' All four plots start with the same axes. Changing them later affects only the plot being
        ' changed.
        Plot0.XAxis = cmbX.Text
        Plot0.YAxis = cmbY.Text

        Plot1.XAxis = cmbX.Text
        Plot1.YAxis = cmbY.Text

        Plot2.XAxis = cmbX.Text
        Plot2.YAxis = cmbY.Text

        Plot3.XAxis = cmbX.Text
        Plot3.YAxis = cmbY.Text

        ' The advanced user box mirrors frmStatic only while that form is open. Otherwise it keeps
        ' its current state.
        If FormOpen("Static") Then
            If frmStatic.chkInstrumentAdvancedUser.Checked Then
                chkInstrumentAdvancedUser.Checked = True
            Else
                chkInstrumentAdvancedUser.Checked = False
            End If
        End If
        ' Plot 0 is selected first and shows all points.
        optPlot0.Checked = True
        Plot0.Mask = "All"

        optSummary.Checked = True

        ' For these program keys, auto analyse is forced off and hidden. For other keys it follows
        ' the setup.
        If State.SoftwareProgramKey = "Unregistered version" Or State.SoftwareProgramKey = "Analysis version" Then
            chkInstrumentAutoAnalyse.Checked = False
            chkInstrumentAutoAnalyse.Visible = False
        Else
            chkInstrumentAutoAnalyse.Checked = Setup.InstrumentAutoAnalyse
        End If

        ' Cleared at the end, so control handlers that run after this point no longer see the
        ' initialising state.
        IsInitializing = False

    End Sub

    ''' <summary>
    ''' Copies the chosen plot's own legend, marker, lines and points checkboxes into its display
    ''' properties. An empty label keeps the option caption. The label "Area Function" also sets
    ''' PlotType to "AF", and other labels leave PlotType unchanged. A plot number outside 0 to 3
    ''' does nothing. Nothing is assigned to the result, so the function returns False.
    ''' </summary>
    Public Function ReSetPlotStatus(ByVal PlotNumber As Integer, ByVal OptionLabel As String) As Boolean
        Select Case PlotNumber
            Case 0
                Plot0.Legend = Plot0.chkLegend.Checked
                Plot0.Marker = Plot0.chkMarker.Checked
                Plot0.Lines = Plot0.chkLines.Checked
                Plot0.Points = Plot0.chkPoints.Checked
                If Not OptionLabel = "" Then optPlot0.Text = OptionLabel
                If OptionLabel = "Area Function" Then Plot0.PlotType = "AF"
            Case 1
                Plot1.Legend = Plot1.chkLegend.Checked
                Plot1.Marker = Plot1.chkMarker.Checked
                Plot1.Lines = Plot1.chkLines.Checked
                Plot1.Points = Plot1.chkPoints.Checked
                If Not OptionLabel = "" Then optPlot1.Text = OptionLabel
                If OptionLabel = "Area Function" Then Plot1.PlotType = "AF"
            Case 2
                Plot2.Legend = Plot2.chkLegend.Checked
                Plot2.Marker = Plot2.chkMarker.Checked
                Plot2.Lines = Plot2.chkLines.Checked
                Plot2.Points = Plot2.chkPoints.Checked
                If Not OptionLabel = "" Then optPlot2.Text = OptionLabel
                If OptionLabel = "Area Function" Then Plot2.PlotType = "AF"
            Case 3
                Plot3.Legend = Plot3.chkLegend.Checked
                Plot3.Marker = Plot3.chkMarker.Checked
                Plot3.Lines = Plot3.chkLines.Checked
                Plot3.Points = Plot3.chkPoints.Checked
                If Not OptionLabel = "" Then optPlot3.Text = OptionLabel
                If OptionLabel = "Area Function" Then Plot3.PlotType = "AF"
        End Select

    End Function
End Class
