' Works out the initial penetration offset hi, and for the Log method an initial force Pi, for one
' indentation test from the rows of garrReadData. Row 0 of that array holds headers, record 1
' supplies a single reference force in column 7, and later records labelled "Loading", "Partial
' Max" or "IC" supply the force and depth points in columns 7 and 8. Each method rebuilds
' garrAnalysisData as a labelled fit table, runs a regression on it and turns the coefficients
' into hi. With Optimise set, Log and Poly2 fits alternate until hi falls within 50 percent of an
' estimate hiD taken from material constants. The result is written to Test.Analysis_hi and
' Test.Analysis_Pi, and gblProcessCancelled is the shared abort flag between this routine, the
' regression routines and the user interface.
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module mod_Analysis
    ''' <summary>
    ''' Returns True only when the run finishes without cancellation. The three ByRef flags are only
    ''' read here: Animate plots the fit table, Optimise cycles the fitting methods, and Verbose
    ''' writes the results to frmData.
    ''' </summary>
    Public Function hiCalc(ByRef Animate As Boolean, ByRef Optimise As Boolean, ByRef Verbose As Boolean) As Boolean
        'October 13, 2004
        'combine analyzeLoading with generateIndenterTable
        'to improve consistency and to simplify
        Dim ErrNum As String
        Dim Result As Single
        Dim DF1, hiFarr, mFarr, mPrime As Single
        Dim Ai, Bi, Ci, hi, hiD As Single
        Dim ID As String
        Dim n As Integer
        Dim MaxPoints As Integer
        Dim PointIndex As Integer
        Dim NumberOfPoints As Integer
        Dim IterCount As Integer
        Dim IterCount2 As Integer 'picks the method of the optimisation pass
        Dim PassCount As Integer 'counts the optimisation passes
        ' The brackets let a keyword serve as a name. Every fit below resizes this array first.
        ' After a linear fit, index 0 holds the intercept and index 1 the slope, as the uses of k
        ' and m show.
        Dim [ParamArray]() As Single
        Dim k, m, mn As Single
        Dim skAvg As Single
        Dim ChiSq As Single
        Dim R1 As Single
        Dim PiF, PiI As Single
        Dim m_Flag As Boolean
        '
        Result = 0
        DF1 = 0
        hiFarr = 0
        mFarr = 0
        mPrime = 0
        n = 0
        MaxPoints = 0
        PointIndex = 0
        k = 0
        NumberOfPoints = 0
        R1 = 0
        skAvg = 0
        IterCount2 = 0
        ChiSq = 0
        IterCount = 0
        Ai = 0
        Bi = 0
        Ci = 0
        m = 0
        mn = 0
        hiD = 0
        hi = 0
        PiI = 0
        PiF = 0
        ' Any run-time error jumps to errHandler at the end, which either skips or retries the
        ' failing statement.
        On Error GoTo errHandler
        ' Starting False means every path that ends without finishing the calculation reports
        ' failure to the caller.
        hiCalc = False
        'initialize abort flag
        gblProcessCancelled = False
        m_Flag = False
        'Calculate mod indenter compliance
        skAvg = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
        ' The geometry factor must be set before hiD is computed, because the pyramid and cone
        ' formula divides by it.
        Test.IndenterGeometryFactor = IndenterFactor(Test.IndenterType)
        '
        If Not gblProcessCancelled Then

            ' ID is field 2 of the ';'-separated header cell, and every logged message below
            ' begins with it.
            ID = ReadRecord(garrReadData(0, 0), 2, ";")

            ' A cap of 1 or a negative cap is rejected. A cap of 0 passes this check.
            If Test.Analysis_hiPoints <= 1 And Test.Analysis_hiPoints <> 0 Then
                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & ID & " Insufficient number of data points." & vbCrLf
                gblProcessCancelled = True
            End If

            ' The second bound must be at least 2, so that at least one point follows the header
            ' row and record 1.
            If UBound(garrReadData, 2) < 2 Then
                'not enough data points
                State.Msg_AbortMessage = State.Msg_AbortMessage & ID & " Insufficient number of data points." & vbLf & vbCr
                gblProcessCancelled = True
            End If

            If Not gblProcessCancelled Then

                ' hiD stays 0 when the stored method is PreContact, when the indenter type is not
                ' listed, or when the guards below fail. This check reads the stored method before
                ' Optimise overwrites it.
                hiD = 0
                'most stringent method, to method, to pc method as selected
                If Test.Analysis_hiMethod <> "PreContact" Then
                    Select Case Test.IndenterType
                        Case "Berkovich", "Knoop", "Vickers", "Cube", "Cone", "Cube45"
                            If garrReadData(7, 1) > 0 And Test.SpecimenHardness <> 0 And skAvg <> 0 And Test.Indenter_Beta <> 0 Then
                                ' hiD = sqrt(P1) * (1/sqrt(G * tan²(angle) * H) + eta * sqrt(pi*H)
                                ' / (2 * beta * E*)), where P1 is column 7 of record 1. The angle
                                ' is converted from degrees to radians by 2π/360.
                                hiD = Sqrt(garrReadData(7, 1)) * (1 / Sqrt(Test.IndenterGeometryFactor * Tan(Test.IndenterAngle * 2 * Math.PI / 360) ^ 2 * Test.SpecimenHardness) + Test.Indenter_Eta * Sqrt(Test.SpecimenHardness * Math.PI) / (2 * Test.Indenter_Beta * skAvg))
                            Else
                                ' Only a message is logged here. Processing continues with hiD at
                                ' 0.
                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & ID & " Negative force/depth value encountered or zero value for E* or H in analysis parameters: " & ID & vbCrLf
                            End If

                        Case "Sphere"
                            If garrReadData(7, 1) > 0 And skAvg <> 0 And Test.IndenterAngle <> 0 Then
                                ' hiD = (eta/(beta*E*))^(2/3) * P1^(2/3) / IndenterAngle^(1/3). In
                                ' this case IndenterAngle acts as the divisor taken to the power
                                ' 1/3.
                                hiD = ((Test.Indenter_Eta / (Test.Indenter_Beta * skAvg)) ^ (2 / 3)) * garrReadData(7, 1) ^ (2 / 3) / Test.IndenterAngle ^ (1 / 3)
                            Else
                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & ID & " Negative force value encountered or zero value for E* or H: " & ID & vbLf & vbCr
                            End If

                        Case "Punch"
                            'hi = (hf / alpha) - (Pmax/2 alpha Es)
                            If garrReadData(7, 1) > 0 And skAvg <> 0 And Test.IndenterAngle <> 0 Then
                                ' For example, P1 = 10, IndenterAngle = 5 and E* = 1 give hiD =
                                ' 10/(2*5*1) = 1.
                                hiD = garrReadData(7, 1) / (2 * Test.IndenterAngle * skAvg)
                            Else
                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & ID & " Negative force value encountered or zero value for E* or H: " & ID & vbLf & vbCr
                            End If
                    End Select
                End If
                'now for each data point
                m_Flag = False
                'which criterion is used for initial
                'penetration - most stringent, next most stringent
                'or precontact distance

                IterCount2 = 1
                ' Without Optimise this loop runs once. With Optimise the passes go Log, Poly2,
                ' then Log with one more point allowed, then Log and Poly2 again, and so on, until
                ' the exit test below is met.
                Do
                    If Optimise Then
                        ' Optimise overwrites Test.Analysis_hiMethod and Test.Analysis_hiPoints in
                        ' place, so the last method tried and the enlarged point cap remain in
                        ' Test after the call. Because the method is reassigned before the Select
                        ' below, PreContact, Linear and Power are never run while optimising.
                        Select Case IterCount2 'tests method to reduce spread in Pi data
                            Case 1
                                Test.Analysis_hiMethod = "Log"
                            Case 2
                                Test.Analysis_hiMethod = "Poly2"
                            Case Else
                                Test.Analysis_hiPoints = Test.Analysis_hiPoints + 1
                                ' Resetting to 0 means the increment at the end of the pass makes
                                ' the counter 1, so the next pass runs Log again.
                                IterCount2 = 0
                                Test.Analysis_hiMethod = "Log"
                        End Select
                    End If
                    Select Case Test.Analysis_hiMethod
                        Case "Log" 'calculate hi by least squares method
                            m = 0
                            Ci = 0
                            ChiSq = 0
                            Select Case Test.IndenterType
                                Case "Berkovich", "Knoop", "Vickers", "Cube", "Cone", "Cube45"
                                    ' This exponent applies to force: 1/2 for pyramids and cones,
                                    ' 2/3 for spheres, 1 for punches. Stage 2 adjusts it further.
                                    mn = 1 / 2
                                Case "Sphere"
                                    mn = 2 / 3
                                Case "Punch"
                                    mn = 1
                            End Select
                            'generate analysis array
                            'one pass to calculate Pi for each penetration
                            'pass one Pi initial guess is Pmax from one point rec
                            PiF = garrReadData(7, 1)
                            PiI = PiF
                            If PiF <> 0 Then
                                'calculate Pi as independent variable
                                'if we sample through the linear region going from smaller to larger
                                'penetation, Pi will increase
                                IterCount = 0
                                R1 = 1
                                ' Stage 1 fits ln(depth) against ln(P^mn − Pi^mn) and rescales Pi
                                ' using the fitted slope until the slope is near 1 or leaves
                                ' range.
                                Do
                                    'first point in the series
                                    IterCount = IterCount + 1
                                    ' ReDim without Preserve clears the previous table. Row 0 gets
                                    ' the depth and force headers from garrReadData together with
                                    ' a fitted-force label, for display.
                                    ReDim garrAnalysisData(2, 0)
                                    NumberOfPoints = 0
                                    garrAnalysisData(0, 0) = garrReadData(8, 0)
                                    garrAnalysisData(1, 0) = garrReadData(7, 0)
                                    garrAnalysisData(2, 0) = "P(Fitted)"
                                    ' The loop starts at 2, which skips the header and record 1.
                                    ' Only rows whose label starts with "Loading" or "Partial Max"
                                    ' are used.
                                    For PointIndex = 2 To UBound(garrReadData, 2)
                                        If Mid(garrReadData(0, PointIndex), 1, 7) = "Loading" Or Mid(garrReadData(0, PointIndex), 1, 11) = "Partial Max" Then
                                            If garrReadData(7, PointIndex) > 0 And PiF > 0 Then
                                                ' Depth must be positive and P^mn must exceed Pi^mn,
                                                ' or the logarithms are undefined. For example, mn =
                                                ' 1/2, P = 4 and PiF = 1 give x = ln(2 − 1) = 0.
                                                If garrReadData(8, PointIndex) > 0 And garrReadData(7, PointIndex) ^ mn - PiF ^ mn > 0 Then
                                                    NumberOfPoints = NumberOfPoints + 1
                                                    ReDim Preserve garrAnalysisData(2, NumberOfPoints)
                                                    garrAnalysisData(0, NumberOfPoints) = CSng(Log(garrReadData(7, PointIndex) ^ mn - PiF ^ mn))
                                                    garrAnalysisData(1, NumberOfPoints) = CSng(Log(garrReadData(8, PointIndex)))
                                                End If
                                                ' The loop stops once the cap on points is reached.
                                                If NumberOfPoints = Test.Analysis_hiPoints Then Exit For
                                            End If
                                        End If
                                    Next PointIndex
                                    ' Lowering the cap stores it in Test, so stage 2 and later
                                    ' optimisation passes use the smaller count as well.
                                    If NumberOfPoints < Test.Analysis_hiPoints And NumberOfPoints > 2 Then
                                        Test.Analysis_hiPoints = NumberOfPoints
                                    End If

                                    If NumberOfPoints > 2 Then
                                        ReDim [ParamArray](1) 'array of two points
                                        LinearRegression(garrAnalysisData, [ParamArray], ChiSq, "High")
                                        If gblProcessCancelled Then
                                            'bad fit for the PiF
                                            State.Msg_AbortMessage = State.Msg_AbortMessage & ID & " Problem with linear regression for Pi" & vbLf & vbCr
                                            Exit Do
                                        End If
                                        ' With ln h = ln k + m*ln(P^mn − Pi^mn), the intercept
                                        ' gives k and the slope gives m.
                                        k = Exp([ParamArray](0))
                                        m = [ParamArray](1)
                                        ' And binds tighter than Or. The loop therefore ends on an
                                        ' iteration after the first when the slope is within 0.1
                                        ' of 1 or its magnitude exceeds 1.5, or in any case after
                                        ' 1000 iterations. The first iteration always adjusts Pi.
                                        If (Abs(m - 1) < 0.1 Or Abs(m) > 1.5) And IterCount > 1 Or IterCount > 1000 Then
                                            If IterCount > 1000 Then
                                                'use original value of Pi
                                                PiF = PiI
                                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Pi for " & ID & " did not converge" & vbCrLf
                                            End If
                                            'cap the adjustment at 50 % to prevent run away
                                            If PercentChange(PiF, PiI) > 50 Then
                                                PiF = PiI
                                            End If
                                            Exit Do
                                        Else
                                            'dampen the adjustment
                                            If m < 1 Then
                                                PiF = PiF * 1 / m
                                            Else
                                                PiF = PiF * m
                                            End If
                                            R1 = m
                                            ' DoEvents lets the interface run, so a cancel request
                                            ' can set the abort flag and end the loop on the next
                                            ' line.
                                            Application.DoEvents()
                                            If gblProcessCancelled Then Exit Do
                                        End If
                                    Else
                                        ' With fewer than three usable points the whole
                                        ' calculation is aborted.
                                        gblProcessCancelled = True
                                        'bad fit for the PiF
                                        State.Msg_AbortMessage = State.Msg_AbortMessage & ID & " Insufficient points suitable for regression (Pi)" & vbLf & vbCr
                                        Exit Do
                                    End If
                                Loop
                            End If
                            'stage 2, find hi by fixing N (m) and forcing P(initial) = Pi(Final) using the previously
                            'calculated k and m
                            'second stage of the fitting process
                            IterCount = 0 'reset counter
                            ' Stage 2 keeps PiF fixed and nudges the exponent mn by 1 percent per
                            ' pass until the slope of the log fit is 1, so that h = k(P^mn −
                            ' Pi^mn). If PiF is 0, the filters accept no points, and the run is
                            ' aborted through the insufficient-points branch.
                            Do While True 'iterative solution
                                IterCount = IterCount + 1
                                ReDim garrAnalysisData(2, 0)
                                garrAnalysisData(0, 0) = garrReadData(8, 0)
                                garrAnalysisData(1, 0) = garrReadData(7, 0)
                                garrAnalysisData(2, 0) = "P(Fitted)"
                                NumberOfPoints = 0
                                'transform data to fit array
                                For PointIndex = 2 To UBound(garrReadData, 2)
                                    If Mid(garrReadData(0, PointIndex), 1, 7) = "Loading" Or Mid(garrReadData(0, PointIndex), 1, 11) = "Partial Max" Then
                                        If garrReadData(7, PointIndex) > 0 And PiF > 0 Then
                                            If garrReadData(8, PointIndex) > 0 And garrReadData(7, PointIndex) ^ mn - PiF ^ mn > 0 Then
                                                NumberOfPoints = NumberOfPoints + 1
                                                ReDim Preserve garrAnalysisData(2, NumberOfPoints)
                                                garrAnalysisData(0, NumberOfPoints) = CSng(Log(garrReadData(7, PointIndex) ^ mn - PiF ^ mn))
                                                garrAnalysisData(1, NumberOfPoints) = CSng(Log(garrReadData(8, PointIndex)))
                                            End If
                                            If NumberOfPoints = Test.Analysis_hiPoints Then Exit For
                                        End If
                                    End If
                                Next PointIndex
                                ' Exactly one point cancels the run without a message. Counts from
                                ' 0 to 3 reach the Else branch below, which logs a message.
                                If NumberOfPoints = 1 Then
                                    gblProcessCancelled = True
                                    Exit Do
                                End If
                                If NumberOfPoints < Test.Analysis_hiPoints And NumberOfPoints > 2 Then
                                    Test.Analysis_hiPoints = NumberOfPoints
                                End If
                                ' This stage needs at least four points, while stage 1 needs
                                ' three.
                                If NumberOfPoints > 3 Then
                                    'perform analysis
                                    ReDim [ParamArray](1)
                                    LinearRegression(garrAnalysisData, [ParamArray], ChiSq, "(None)")
                                    Application.DoEvents()
                                    If gblProcessCancelled Then
                                        State.Msg_AbortMessage = State.Msg_AbortMessage & ID & " Problem with linear regression for hi" & vbLf & vbCr
                                        Exit Do
                                    End If
                                    k = Exp([ParamArray](0))

                                    ' Convergence requires a slope within 0.0001 of 1, or more
                                    ' than 1000 passes, in which case the current values are
                                    ' accepted and a warning is logged.
                                    If Abs([ParamArray](1) - 1) < 0.0001 Or IterCount > 1000 Then
                                        ' hi is the depth the pure law k*P^mn gives at P = Pi. For
                                        ' example, k = 2, PiF = 0.25 and mn = 0.5 give hi = 2*0.5
                                        ' = 1.
                                        hi = k * PiF ^ mn
                                        ' The table is refilled without a ReDim. The filters, PiF,
                                        ' mn and the cap are the same as in the last fit, so the
                                        ' same rows are selected and the array already has room
                                        ' for them.
                                        NumberOfPoints = 0
                                        'transform data to fit array
                                        For PointIndex = 2 To UBound(garrReadData, 2)
                                            If Mid(garrReadData(0, PointIndex), 1, 7) = "Loading" Or Mid(garrReadData(0, PointIndex), 1, 11) = "Partial Max" Then
                                                If garrReadData(7, PointIndex) > 0 And PiF > 0 Then
                                                    If garrReadData(8, PointIndex) > 0 And garrReadData(7, PointIndex) ^ mn - PiF ^ mn > 0 Then
                                                        NumberOfPoints = NumberOfPoints + 1
                                                        garrAnalysisData(0, NumberOfPoints) = CSng(garrReadData(8, PointIndex))
                                                        garrAnalysisData(1, NumberOfPoints) = CSng(garrReadData(7, PointIndex))
                                                        ' This inverts the converged law to give the fitted
                                                        ' force, P = (h/k + Pi^mn)^(1/mn). For example, h =
                                                        ' 1, k = 2, Pi = 0.25 and mn = 0.5 give (0.5 +
                                                        ' 0.5)^2 = 1.
                                                        garrAnalysisData(2, NumberOfPoints) = CSng((garrReadData(8, PointIndex) / k + PiF ^ mn) ^ (1 / mn))
                                                    End If
                                                    If NumberOfPoints = Test.Analysis_hiPoints Then Exit For
                                                End If
                                            End If
                                        Next PointIndex
                                        If Animate Then PrintFittedData(State.PlotCurrent)
                                        If IterCount > 1000 Then
                                            State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "hi for " & ID & " did not converge" & vbCrLf
                                        End If
                                        Exit Do
                                    Else
                                        'dampen adjustments
                                        If [ParamArray](1) < 1 Then
                                            ' A slope below 1 lowers the exponent by 1 percent,
                                            ' for example from 0.5 to 0.495. Otherwise the next
                                            ' line raises it by 1 percent.
                                            mn = mn * 0.99
                                        Else
                                            mn = mn * 1.01
                                        End If
                                        Application.DoEvents()
                                        If gblProcessCancelled Then Exit Do
                                        'loop again
                                    End If
                                Else
                                    gblProcessCancelled = True
                                    'not enough points for regression
                                    State.Msg_AbortMessage = State.Msg_AbortMessage & ID & " Insufficient points suitable for regression (hi)" & vbLf & vbCr
                                    Exit Do
                                End If
                            Loop
                            'end of log method
                            If Optimise Then
                                ' When optimising, the pass is accepted only if PercentChange
                                ' between hi and hiD is below 50. Otherwise the outer loop tries
                                ' the next method.
                                If PercentChange(hi, hiD) < 50 Then m_Flag = True Else m_Flag = False
                            Else
                                m_Flag = True
                            End If
                        ' These methods fit force against depth directly. Depth goes in column 0
                        ' and force in column 1.
                        Case "Poly2", "Linear", "Power", "Poly"
                            ReDim garrAnalysisData(2, 0)
                            garrAnalysisData(0, 0) = garrReadData(7, 0)
                            garrAnalysisData(1, 0) = garrReadData(8, 0)
                            garrAnalysisData(2, 0) = "Fitted"
                            NumberOfPoints = 0
                            'transforms to the fit array
                            For PointIndex = 1 To UBound(garrReadData, 2)
                                If Mid(garrReadData(0, PointIndex), 1, 7) = "Loading" Or Mid(garrReadData(0, PointIndex), 1, 11) = "Partial Max" Or Mid(garrReadData(0, PointIndex), 1, 2) = "IC" Then
                                    NumberOfPoints = NumberOfPoints + 1
                                    ReDim Preserve garrAnalysisData(2, NumberOfPoints)
                                    garrAnalysisData(0, NumberOfPoints) = CSng(garrReadData(8, PointIndex))
                                    garrAnalysisData(1, NumberOfPoints) = CSng(garrReadData(7, PointIndex))
                                End If
                                If NumberOfPoints = Test.Analysis_hiPoints Then Exit For
                            Next PointIndex
                            ' A single point sets the abort flag, but the count test below still
                            ' decides whether to leave the loop.
                            If NumberOfPoints = 1 Then
                                gblProcessCancelled = True
                            End If
                            If NumberOfPoints < Test.Analysis_hiPoints And NumberOfPoints > 2 Then
                                Test.Analysis_hiPoints = NumberOfPoints
                            End If
                            ' At least four points are needed for any of these fits.
                            If NumberOfPoints > 3 Then
                                If Test.Analysis_hiMethod = "Poly2" Or Test.Analysis_hiMethod = "Poly" Then
                                    'now fit the curve
                                    ReDim [ParamArray](2)
                                    Poly2Regression(garrAnalysisData, [ParamArray], ChiSq, "None")
                                    Ai = [ParamArray](2)
                                    Bi = [ParamArray](1)
                                    Ci = [ParamArray](0)
                                    ' The fitted coefficients go to Quadratic from highest index
                                    ' to lowest, and the sign of the root it returns is flipped to
                                    ' give hi.
                                    hi = -1 * Quadratic(Ai, Bi, Ci) 'returns smallest root
                                End If
                                If Test.Analysis_hiMethod = "Linear" Then
                                    ReDim [ParamArray](1)
                                    LinearRegression(garrAnalysisData, [ParamArray], ChiSq, "None")
                                    Ai = 0
                                    Bi = [ParamArray](1)
                                    Ci = [ParamArray](0)
                                    ' −Ci/Bi is the depth at which the fitted line gives zero
                                    ' force, and hi is its negative. For example, Ci = 2 and Bi =
                                    ' 4 give a root of −0.5 and hi = 0.5.
                                    hi = -1 * (-Ci / Bi)
                                End If
                                ' The linear fit supplies a starting offset, Ci, the depth where
                                ' the fitted line gives zero force. The nonlinear fit then refines
                                ' the three parameters. In this branch hi is the fitted offset
                                ' itself, with no change of sign.
                                If Test.Analysis_hiMethod = "Power" Then
                                    'now fit the curve
                                    ReDim [ParamArray](1)
                                    LinearRegression(garrAnalysisData, [ParamArray], ChiSq, "High")
                                    'convert this to power law
                                    Ci = -[ParamArray](0) / [ParamArray](1)

                                    ReDim [ParamArray](2)
                                    ' The starting values are A = 1, the offset from the linear
                                    ' fit, and exponent 1/2. Each parameter has a tolerance of
                                    ' 0.1.
                                    [ParamArray](0) = 1 'A
                                    [ParamArray](1) = Ci 'hi
                                    [ParamArray](2) = 1 / 2 'm, fixed
                                    Dim ParamTol() As Single
                                    ReDim ParamTol(2)
                                    ParamTol(0) = 0.1
                                    ParamTol(1) = 0.1
                                    ParamTol(2) = 0.1
                                    Dim Params() As Single
                                    ReDim Params(2)
                                    Params(0) = 0
                                    Params(1) = 1
                                    Params(2) = 2
                                    Dim Derivs(2) As Single
                                    Derivs(0) = 1
                                    Derivs(1) = 1
                                    Derivs(2) = 1
                                    ChiSq = 0
                                    '
                                    'bounds set by parameter increments (def interval slices)
                                    'using default number of interval slices
                                    IterCount = 10000
                                    'perform curve fit to find optimum parameters
                                    Dim blnFit As Boolean
                                    blnFit = NonLinearRegression(garrAnalysisData, 4, [ParamArray], ParamTol, Params, Derivs, 0.03, IterCount, ChiSq, "High", True)

                                    ' If the fit fails, hi keeps whatever value it held before
                                    ' this pass.
                                    If blnFit Then 'result is true if the fit was successful
                                        Ai = [ParamArray](0)
                                        Ci = [ParamArray](1)
                                        m = [ParamArray](2)
                                        hi = Ci
                                    End If
                                End If
                                Application.DoEvents()
                                If Optimise Then
                                    If PercentChange(hi, hiD) < 50 Then m_Flag = True Else m_Flag = False
                                Else
                                    m_Flag = True
                                    ' The cancel message and the zero-hi warning are logged only
                                    ' when not optimising.
                                    If gblProcessCancelled Then
                                        State.Msg_AbortMessage = State.Msg_AbortMessage & ID & " Problem with poly regression for hi" & vbLf & vbCr
                                    End If
                                    If hi = 0 Then
                                        State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Fit for hi for " & ID & " did not converge" & vbCrLf
                                    End If
                                End If
                            Else
                                ' Too few points ends the method loop at once, even while
                                ' optimising.
                                gblProcessCancelled = True
                                State.Msg_AbortMessage = State.Msg_AbortMessage & ID & " Not enough data points for regression. " & vbLf & vbCr
                                'not enough points to fit
                                Exit Do
                            End If
                        Case "PreContact"
                            ReDim garrAnalysisData(2, 0)
                            garrAnalysisData(0, 0) = garrReadData(7, 0)
                            garrAnalysisData(1, 0) = garrReadData(8, 0)
                            garrAnalysisData(2, 0) = "Fitted"
                            NumberOfPoints = 0
                            n = 0
                            'pre-contact distance
                            ErrNum = InputBox("Enter best estimate for hi: ", "Initial penetration correction ")
                            hi = Val(ErrNum)
                            m_Flag = True
                    End Select
                    'end of analysis selection

                    If Not Optimise Or Optimise And m_Flag Or PassCount > 20 Then Exit Do
                    IterCount2 = IterCount2 + 1
                    PassCount = PassCount + 1
                Loop

                ' Results reach Test and the return value becomes True only when nothing set the
                ' abort flag.
                If Not gblProcessCancelled Then
                    'put the results back to the test parameters
                    Test.Analysis_hi = hi
                    ' Only the Log method sets PiF. For the other methods this stores its value
                    ' from an earlier Log pass in this call, or 0.
                    Test.Analysis_Pi = PiF

                    'set the results flag
                    hiCalc = True
                    ' Output is written only when frmData is visible. The parameters listed depend
                    ' on the method that was used last.
                    If Verbose Then
                        If frmData.Visible Then
                            frmData.txtData.Text = frmData.txtData.Text & ID & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & "Fitting " & Test.Analysis_hiMethod & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & "** hi " & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " hi: " & VB6.Format(hi, "#0.0000") & vbCrLf
                            If hiD <> 0 Then frmData.txtData.Text = frmData.txtData.Text & " hi(d): " & VB6.Format(hiD, "#0.0000") & vbCrLf
                            If Test.Analysis_hiMethod = "Log" Then
                                frmData.txtData.Text = frmData.txtData.Text & "** Pi " & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " Pi (initial): " & VB6.Format(PiI, "0.0### mN") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " Pi (fitted) : " & VB6.Format(PiF, "0.0### mN") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " m: " & VB6.Format(m, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " n: " & VB6.Format(mn, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " k: " & VB6.Format(k, "0.0###") & vbCrLf
                                ' The R line shows ChiSq as returned by the last regression, and N
                                ' shows the number of stage 2 iterations.
                                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(ChiSq, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " N: " & VB6.Format(IterCount, "###0") & vbCrLf
                            End If
                            If Test.Analysis_hiMethod = "Poly2" Then
                                frmData.txtData.Text = frmData.txtData.Text & " A: " & VB6.Format(Ai, "0.0#######") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " B: " & VB6.Format(Bi, "0.0#######") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " C: " & VB6.Format(Ci, "0.0#######") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(ChiSq, "0.0###") & vbCrLf
                            End If
                            If Test.Analysis_hiMethod = "Power" Then
                                frmData.txtData.Text = frmData.txtData.Text & " A: " & VB6.Format(Ai, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " m: " & VB6.Format(m, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " N: " & VB6.Format(IterCount, "##0") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(ChiSq, "0.0###") & vbCrLf
                            End If
                            If Test.Analysis_hiMethod = "Linear" Then
                                frmData.txtData.Text = frmData.txtData.Text & " B: " & VB6.Format(Bi, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " C: " & VB6.Format(Ci, "0.0###") & vbCrLf
                                ' The Linear branch never sets IterCount, so N here shows the
                                ' value it already held.
                                frmData.txtData.Text = frmData.txtData.Text & " N: " & VB6.Format(IterCount, "##0") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(ChiSq, "0.0###") & vbCrLf
                            End If
                            If Test.Analysis_hiMethod = "PreContact" Then
                            End If

                        End If
                        ' Because this sits inside the Verbose block, the fit table is plotted
                        ' here only when Verbose is also set.
                        If Animate Then
                            PrintFittedData(State.PlotCurrent)
                        End If
                    End If
                End If
            End If
        End If
        ' The flag is cleared on every path that reaches this line, so the next call starts fresh.
        ' A cancellation is reported only through the False return and the State messages.
        gblProcessCancelled = False

        Exit Function

errHandler:
        ' A return of 5 from ProcessError resumes at the statement after the failing one. Any
        ' other return retries the failing statement itself.
        If ProcessError(Err.Number, Err.Description, Err.Source, "calculating initial penetration") = 5 Then Resume Next
        Resume
    End Function

End Module
