' Fits viscoelastic creep parameters to one hold segment of the loaded indentation data, measures
' the thermal drift rate over a hold, and subtracts a stored drift rate from the depth readings.
' CreepCalc and DriftCalc both copy the matching rows of garrReadData into garrAnalysisData and
' hand that array to the shared regression routines. Their results go into Test fields, and
' CreepCalc also writes them into garrReadData. DriftApply changes garrReadData in place, so any
' analysis run after it sees drift-corrected depths. All three functions clear gblProcessCancelled
' on entry and on exit, so callers must use the Boolean return value to learn whether the step
' succeeded.
Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_Analysis
    '------------------------------------------------------------------------------

    Public Function CreepCalc(ByRef HoldPosition As String, ByRef CreepModel As String, ByRef Animate As Boolean, ByRef Verbose As Boolean) As Boolean
        Dim AreaFunction As Single             'Equivalent conical semi-angle
        Dim C2Check As Single
        Dim Compliance() As Single
        Dim ComplianceExp() As Single
        Dim [Const] As Single                  'Multiplicative constant in Area fnction
        Dim Correlation As Single
        Dim E1 As Single
        Dim E2 As Single
        Dim eta1 As Single
        Dim eta2 As Single
        Dim h_Fit As Single                    'h obtained from hc and fitted (determiend from depth and load @ max)
        Dim i As Single
        Dim iMax As Integer
        Dim iPoint As Single
        Dim iSay As Integer
        Dim jSay As Integer
        Dim MaxLoad As Single                  'Load (mN) @ max
        Dim n As Integer
        Dim nD() As Single        'Array of (modulus, viscosities, relaxation functions-formally Dharm)
        Dim nR() As Single        'Array of (modulai)

        On Error GoTo CreepCalcError
        gblProcessCancelled = False
        CreepCalc = False
        ' Column 0 of garrAnalysisData holds the three row labels and data starts at column 1,
        ' which is why later size checks compare the upper bound against 1.
        ReDim garrAnalysisData(2, 0)
        garrAnalysisData(0, 0) = garrReadData(1, 0)
        garrAnalysisData(1, 0) = garrReadData(8, 0)
        garrAnalysisData(2, 0) = "h(Fitted)"
        gblProcessCancelled = False
        E1 = Test.CreepE1               'Initial guess of list of parameters
        E2 = Test.CreepE2
        eta1 = Test.CreepViscosity1
        eta2 = Test.CreepViscosity2
        Correlation = 0
        [Const] = 0
        ' MaxLoad is read from row 7 at the column FindMax returns. The fitted parameters are
        ' written back to that same column at the end.
        iMax = FindMax(garrReadData)
        MaxLoad = garrReadData(7, iMax)
        '/* OK, now calculate the creep response for each of the holds sets */
        iSay = 0
        jSay = 0
        i = 0
        AreaFunction = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)   'Find the Equivalent Conical Semi-Angle
        ' Only rows whose segment label in row 0 equals HoldPosition are used. jSay counts every
        ' matching row, while iSay counts only the rows kept after the discard threshold.
        For iPoint = 1 To UBound(garrReadData, 2)
            If garrReadData(0, iPoint) = HoldPosition Then
                jSay = jSay + 1
                'skip first measurements. they can be erroneous
                If jSay > Test.CreepDiscardPoints Then
                    iSay = iSay + 1
                    ReDim Preserve garrAnalysisData(2, iSay)
                    ' i keeps the time of the first kept row, so times are measured from it. For
                    ' example, a first time of 12.0 and a later time of 13.5 give 1.5.
                    If iSay = 1 Then i = garrReadData(1, iPoint)
                    garrAnalysisData(0, iSay) = garrReadData(1, iPoint) - i 'time from start of hold
                    Select Case Test.IndenterType
                        Case "Sphere"
                            ' For a sphere with MaxLoad 10 and IndenterAngle 4, Const is 0.75*10/2
                            ' = 3.75, so a depth of 4 becomes 4^1.5/3.75 ≈ 2.133.
                            [Const] = 0.75 * MaxLoad / Math.Sqrt(Test.IndenterAngle)
                            garrAnalysisData(1, iSay) = garrReadData(8, iPoint) ^ 1.5 / [Const]
                        Case "Cone", "Berkovich", "Vickers", "Cube", "Cube45", "Power"
                            AreaFunction = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)
                            ' The angle is turned into radians and its cotangent is taken. For an
                            ' equivalent angle of 45° and MaxLoad 10, Const is π/2*10*1 ≈ 15.71,
                            ' so a depth of 2 becomes 4/15.71 ≈ 0.255. Any other IndenterType
                            ' leaves the depth cell empty.
                            [Const] = Math.PI / 2 * MaxLoad * (1 / Math.Tan(2 * Math.PI * AreaFunction / 360))  'Convert angle to RAD
                            garrAnalysisData(1, iSay) = garrReadData(8, iPoint) ^ 2 / [Const]
                    End Select
                End If
            End If
        Next
        ' An upper bound of 1 or less means at most one kept data column besides the label column,
        ' which is too few to fit.
        If UBound(garrAnalysisData, 2) <= 1 Then
            State.Msg_AbortMessage = State.Msg_AbortMessage & "Insufficient number of data points." & Chr(10) & Chr(13)
            gblProcessCancelled = True
        End If
        'Make sure we have reasonable estimates for the modulus, viscosity, etc.
        If (((E1 = 0) Or ((E2 = 0) And ((CreepModel = "Voigt-3") Or (CreepModel = "Voigt-4")))) Or (eta1 = 0)) Then
            State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Need to enter non-zero starting values." & Chr(13) & Chr(10)
            gblProcessCancelled = True
        End If
        'Using LevMar Algorithm to obtain a reduced elastic modulus
        If Not gblProcessCancelled Then
            If CreepModel = "Voigt-3" Then
                ReDim ComplianceExp(2)
                ReDim nD(2)
                ReDim Compliance(2)
                ReDim nR(3)
                ' Starting moduli are converted to composite values with the indenter properties
                ' before fitting. After the fit, SpecimenModulus and the (1 - ν²) factor reverse
                ' that conversion.
                ComplianceExp(0) = CompositeModulus(E1, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
                ComplianceExp(1) = CompositeModulus(E2, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
                ComplianceExp(2) = eta1
                eta2 = 0                                                        'Ensure only 1 Viscosity
                Compliance(0) = Test.CreepRelax1
                Compliance(1) = Test.CreepRelax2
                Compliance(2) = Test.CreepRelax3
                Correlation = 0
                nR(0) = 0
                nR(1) = 1
                nR(2) = 2
                nD(0) = 1
                nD(1) = 1
                nD(2) = 1
                ' The fit updates ComplianceExp in place, which is why its elements are read back
                ' as the fitted E1, E2 and eta1 just below. Model number 5 is used with three
                ' parameters, and 6 with four.
                NonLinearRegression(garrAnalysisData, 5, ComplianceExp, Compliance, nR, nD, Test.CreepTolerance, Test.CreepIterations, Correlation, Test.CreepWeight, True)
                'Correct for Specimen PoissonRatio and convert to E
                E1 = (1 - (Test.SpecimenPoissonsRatio ^ 2)) * (SpecimenModulus(ComplianceExp(0), Test.IndenterModulus, Test.IndenterPoissonsRatio))
                E2 = (1 - (Test.SpecimenPoissonsRatio ^ 2)) * (SpecimenModulus(ComplianceExp(1), Test.IndenterModulus, Test.IndenterPoissonsRatio))
                eta1 = ComplianceExp(2)
                eta2 = 0
            End If
            If CreepModel = "Voigt-4" Then
                ReDim ComplianceExp(3)
                ReDim Compliance(3)
                ReDim nD(3)
                ReDim nR(3)
                ComplianceExp(0) = CompositeModulus(E1, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
                ComplianceExp(1) = CompositeModulus(E2, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
                ComplianceExp(2) = eta1
                ComplianceExp(3) = eta2
                nR(0) = 0
                nR(1) = 1
                nR(2) = 2
                nR(3) = 3
                nD(0) = 1
                nD(1) = 1
                nD(2) = 1
                nD(3) = 1
                Compliance(0) = Test.CreepRelax1
                Compliance(1) = Test.CreepRelax2
                Compliance(2) = Test.CreepRelax3
                Compliance(3) = Test.CreepRelax4
                Correlation = 0
                NonLinearRegression(garrAnalysisData, 6, ComplianceExp, Compliance, nR, nD, Test.CreepTolerance, Test.CreepIterations, Correlation, Test.CreepWeight, True)
                'Correct for Specimen PoissonRatio and convert to E
                E1 = (1 - (Test.SpecimenPoissonsRatio ^ 2)) * SpecimenModulus(ComplianceExp(0), Test.IndenterModulus, Test.IndenterPoissonsRatio)
                E2 = (1 - (Test.SpecimenPoissonsRatio ^ 2)) * SpecimenModulus(ComplianceExp(1), Test.IndenterModulus, Test.IndenterPoissonsRatio)
                eta1 = ComplianceExp(2)
                eta2 = ComplianceExp(3)
            End If
            If CreepModel = "Maxwell" Then
                ReDim ComplianceExp(1)
                ' For Maxwell, a straight-line fit is used instead of iteration. The modulus comes
                ' from the reciprocal of element 0, and the viscosity from the reciprocal of
                ' element 1.
                LinearRegression(garrAnalysisData, ComplianceExp, Correlation, Test.CreepWeight)
                'Correct for Specimen PoissonRatio and convert to E
                E1 = (1 - (Test.SpecimenPoissonsRatio ^ 2)) * SpecimenModulus(1 / ComplianceExp(0), Test.IndenterModulus, Test.IndenterPoissonsRatio)
                E2 = 0
                eta1 = 1 / ComplianceExp(1)
                eta2 = 0
            End If
            ' The test is written as Not(... >= 0), so any result that fails the comparison, not
            ' only a negative one, cancels saving and plotting.
            If Not (E1 >= 0 And E2 >= 0) Then
                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Elastic modulus<0 calculated. G1:" & VB6.Format(E1, "###0.00") & " G2:" & VB6.Format(E2, "###0.00") & Chr(13) & Chr(10)
                gblProcessCancelled = True
            End If
            'Plot fitted data and print text data
            'First, save Test parameters for iRow
            If Not gblProcessCancelled Then
                ' The values are stored as text with four decimals, so 3.14159 becomes "3.1416".
                ' These stored values become the starting guesses for the next call.
                Test.CreepE1 = VB6.Format(E1, "######0.0000")
                Test.CreepE2 = VB6.Format(E2, "######0.0000")
                Test.CreepViscosity1 = VB6.Format(eta1, "######0.0000")
                Test.CreepViscosity2 = VB6.Format(eta2, "######0.0000")
                ' Rows 20 to 23 of the maximum column hold E1, E2, eta1 and eta2 for later use
                ' alongside the raw data.
                garrReadData(20, iMax) = E1
                garrReadData(21, iMax) = E2
                garrReadData(22, iMax) = eta1
                garrReadData(23, iMax) = eta2
                If frmData.Visible And Verbose Then
                    frmData.txtData.Text = frmData.txtData.Text & "** Creep @Max" & Chr(13) & Chr(10)
                    frmData.txtData.Text = frmData.txtData.Text & " E1: " & VB6.Format(Test.CreepE1, "0.00E+000") & " GPa" & Chr(13) & Chr(10)
                    ' Only the parameters that the chosen model actually fits are printed. The
                    ' iteration count is printed only for the iterative Voigt fits.
                    If CreepModel = "Voigt-3" Or CreepModel = "Voigt-4" Then frmData.txtData.Text = frmData.txtData.Text & " E2: " & VB6.Format(Test.CreepE2, "0.00E+000") & " GPa" & Chr(13) & Chr(10)
                    If CreepModel = "Voigt-3" Or CreepModel = "Maxwell" Then frmData.txtData.Text = frmData.txtData.Text & " n: " & VB6.Format(Test.CreepViscosity1, "0.00E+000") & " GPas" & Chr(13) & Chr(10)
                    If CreepModel = "Voigt-4" Then
                        frmData.txtData.Text = frmData.txtData.Text & " n1: " & VB6.Format(Test.CreepViscosity1, "0.00E+000") & " GPas" & Chr(13) & Chr(10)
                        frmData.txtData.Text = frmData.txtData.Text & " n2: " & VB6.Format(Test.CreepViscosity2, "0.00E+000") & " GPas" & Chr(13) & Chr(10)
                    End If
                    frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(Correlation, "0.0###") & Chr(13) & Chr(10)
                    If CreepModel = "Voigt-3" Or CreepModel = "Voigt-4" Then frmData.txtData.Text = frmData.txtData.Text & " N: " & VB6.Format(Test.CreepIterations, "0.0###") & Chr(13) & Chr(10)
                End If
                If Animate Then PrintFittedData(State.PlotCurrent)
                CreepCalc = True
            End If
        End If
        gblProcessCancelled = False
        Exit Function
CreepCalcError:
        ' When ProcessError returns 5, the cursor is reset and execution continues after the
        ' failing statement. For any other result, Resume runs the failing statement again.
        If ProcessError(Err.Number, Err.Description, Err.Source, "Creep Analysis") = 5 Then
            Cursor.Current = Cursors.Default
            Resume Next
        End If
        Resume
    End Function
    '------------------------------------------------------------------------------
    Public Function DriftCalc(ByRef HoldPosition As String, ByRef Animate As Boolean) As Boolean
        Dim ComplianceExp() As Single
        Dim driftrate As Single
        Dim i As Single
        Dim n As Integer
        Dim iSay As Integer
        Dim iSay1 As Integer
        Dim h As Single
        Dim h1 As Single
        Dim [Const] As Single
        Dim ByteNumber As Single
        Dim Region As String
        Dim Verbose As Boolean
        Verbose = False     'No frmData screen to pring verbose data
        driftrate = 0                            'Default to no creep
        h = 0
        h1 = 0
        'Perform linear regression--ignore errors which may occur in low discrimination
        'regions away from contacts.
        On Error GoTo DriftCalcError
        DriftCalc = False
        gblProcessCancelled = False
        'Read in values and determine V, the slope of displacement vs time at maximum
        ReDim garrAnalysisData(2, 1)
        garrAnalysisData(0, 0) = garrReadData(1, 0)
        garrAnalysisData(1, 0) = garrReadData(8, 0)
        garrAnalysisData(2, 0) = "h(Fitted)"
        iSay = 0
        '/* OK, now calculate the thermal drift for each of the relevant hold segments */
        For n = 1 To UBound(garrReadData, 2)
            If garrReadData(0, n) = HoldPosition Then
                iSay = iSay + 1
                ReDim Preserve garrAnalysisData(2, iSay)
                ' Absolute times are copied without offsetting them. This does not change the
                ' fitted slope, which is the drift rate.
                garrAnalysisData(0, iSay) = garrReadData(1, n)
                garrAnalysisData(1, iSay) = garrReadData(8, n)
            End If
        Next
        ' Both no matching rows and a single matching row leave the upper bound at 1. Either case
        ' cancels the calculation, because a slope needs at least two points.
        If UBound(garrAnalysisData, 2) = 1 Then
            State.Msg_AbortMessage = State.Msg_AbortMessage & "No thermal drift data." & Chr(10) & Chr(13)
            gblProcessCancelled = True
        End If
        If Not gblProcessCancelled Then
            ReDim ComplianceExp(1)
            ' The regression runs unweighted. The correlation comes back in [Const], and element 1
            ' of ComplianceExp is taken as the depth-versus-time slope.
            LinearRegression(garrAnalysisData, ComplianceExp, [Const], "None")
            driftrate = ComplianceExp(1)
        End If
        If Not gblProcessCancelled Then
            'Save in data array
            If HoldPosition = "Max Hold" Then Test.Analysis_TDMax = driftrate
            If HoldPosition = "Unload Hold" Then Test.Analysis_TDUnload = driftrate
            DriftCalc = True
            If Verbose Then
                If frmData.Visible Then
                    If HoldPosition = "Unload Hold" Then frmData.txtData.Text = frmData.txtData.Text & "** Drift @Unload" & Chr(13) & Chr(10)
                    If HoldPosition = "Max Hold" Then frmData.txtData.Text = frmData.txtData.Text & "** Drift @Max" & Chr(13) & Chr(10)
                    frmData.txtData.Text = frmData.txtData.Text & " " & VB6.Format(driftrate, "0.00E+000") & "um/sec" & Chr(13) & Chr(10)
                    frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format([Const], "0.0###") & Chr(13) & Chr(10)
                End If
                If Animate Then PrintFittedData(State.PlotCurrent)
            End If
        End If
        gblProcessCancelled = False
        Exit Function
DriftCalcError:
        If ProcessError(Err.Number, Err.Description, Err.Source, "Thermal drift calculation.") = 5 Then Resume Next
        Resume
    End Function
    Public Function DriftApply(ByRef HoldPosition As String, ByRef Verbose As Boolean) As Boolean
        Dim driftrate As Single
        Dim Region As String
        Dim n As Integer
        Dim i As Integer
        'Read TD values and remove--ignore errors
        n = 0
        On Error GoTo DriftApply_Error
        DriftApply = False
        gblProcessCancelled = False
        ' At least two data columns are needed. Otherwise nothing is changed, the function returns
        ' False, and the empty-file notice is shown only when Verbose is set.
        If UBound(garrReadData, 2) > 1 Then
            Region = ReadRecord(garrReadData(0, 0), 2, ";")
            driftrate = 0
            ' Drift rates are read from the ";"-separated header text in cell (0,0): field 3 for
            ' the unload hold and field 5 for the max hold. Val gives 0 for non-numeric text, and
            ' any other HoldPosition also leaves the rate at 0, so the depths stay unchanged.
            If HoldPosition = "Unload Hold" Then driftrate = Val(ReadRecord(garrReadData(0, 0), 3, ";"))
            If HoldPosition = "Max Hold" Then driftrate = Val(ReadRecord(garrReadData(0, 0), 5, ";"))
            ' Each depth is reduced by rate times absolute time. For example, a rate of 0.002 at
            ' time 50 subtracts 0.1. Running this twice subtracts the drift twice.
            For i = 1 To UBound(garrReadData, 2)
                '/* Subtract drift voltage  and change depth calc (Ao assumed to be zero) */
                garrReadData(8, i) = garrReadData(8, i) - driftrate * garrReadData(1, i)
            Next
            DriftApply = True
        Else
            If Verbose Then
                Region = "File is empty."
                DisplayMessage(Region, 0, "Attention")
            End If
        End If
        gblProcessCancelled = False
        Exit Function
DriftApply_Error:
        ' Any error continues with the next statement. A row that fails is left as it was, and the
        ' loop carries on with the rest.
        Resume Next
    End Function
End Module
