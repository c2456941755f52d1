' Fits curves to x,y data stored column by column in a two-dimensional Object array, with x in row
' 0 and y in row 1, and writes the fitted y back into row 2. PowerRegression and
' ExponentialRegression take logarithms so that one ordinary least-squares line gives the
' coefficients in a single pass, and they report a correlation r. NonLinearRegression instead
' refines the caller's starting coefficients for one of six models. Each pass it builds normal
' equations and solves them through MatrixInvert and MatrixMultiply. The log fits report failure
' with a message, r = 0 and the shared gblProcessCancelled flag set True; the iterative fit
' returns False, clears that flag on entry, stops when it becomes True, and drives the shared
' progress display and wait cursor.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module mod_Utilities

#Region "************** CURVE FIT FUNCTIONS ***************"

    ''' <summary>
    ''' Fits y = a*x^b by regressing ln y on ln x: the slope of that line is b, and e raised to its
    ''' intercept is a. Only columns 1 to UBound(DataArray, 2) enter the sums. The return value is
    ''' always True, so failure shows up only as r = 0 and gblProcessCancelled set to True.
    ''' </summary>
    Public Function PowerRegression(ByRef DataArray(,) As Object, ByRef Coefficients() As Single, ByRef r As Single) As Boolean
        ' Performs a power regression analysis on the "x, y" pairs in DataArray matrix
        ' returns Coefficients(2)  
        ' where  y = Coefficients(0) * x ^ Coefficients(1)
        ' DataArray holds x in row 0 and y in row 1; the fitted y is written to row 2
        Dim NumPoints As Integer
        Dim j, tmpFloat As Single
        Dim LogSumX, LogSumY, LogSumXY, LogSumXSQ, LogSumYSQ As Single

        PowerRegression = True

        LogSumX = 0
        LogSumY = 0
        LogSumXY = 0
        LogSumXSQ = 0
        LogSumYSQ = 0

        tmpFloat = 0
        NumPoints = 0

        ' At least four columns (UBound above 2) are needed before anything is summed, which gives
        ' three usable points in columns 1 to 3. With fewer, NumPoints stays 0 and every sum stays
        ' 0, so the test below sees a zero denominator and takes the error path.
        If UBound(DataArray, 2) > 2 Then
            NumPoints = UBound(DataArray, 2)
            For j = 1 To NumPoints
                ' A point with x or y equal to zero is dropped and NumPoints shrinks by one, since
                ' the logarithm of zero is undefined. Only exact zeros are screened; a negative
                ' value reaches Math.Log, which returns NaN, and that NaN carries into the sums.
                If DataArray(0, j) <> 0 And DataArray(1, j) <> 0 Then
                    'linearise x & y data 
                    LogSumX += Math.Log(DataArray(0, j))
                    LogSumY += Math.Log(DataArray(1, j))
                    LogSumXY += Math.Log(DataArray(0, j)) * Math.Log(DataArray(1, j))
                    LogSumXSQ += (Math.Log(DataArray(0, j))) ^ 2
                    LogSumYSQ += (Math.Log(DataArray(1, j))) ^ 2
                Else
                    NumPoints -= 1
                End If
            Next
        End If

        ' The shared denominator n*sum((ln x)^2) - (sum ln x)^2 is zero when every kept x is the
        ' same or no point was kept. Example: x = 1, 2, 4 and y = 2, 4, 8 give n = 3, sum ln x =
        ' 2.079, sum ln y = 4.159, sum ln x*ln y = 3.843 and sum (ln x)^2 = 2.402. The denominator
        ' is then 2.883, the slope is 2.882/2.883, about 1, and the intercept is 0.694, whose
        ' exponential is 2, so the fit gives y = 2x.
        If (NumPoints * (LogSumXSQ) - LogSumX ^ 2) <> 0 Then
            Coefficients(1) = (NumPoints * LogSumXY - LogSumX * LogSumY) / (NumPoints * LogSumXSQ - LogSumX ^ 2)
            tmpFloat = (LogSumY * LogSumXSQ - LogSumX * LogSumXY) / (NumPoints * LogSumXSQ - LogSumX ^ 2)
            ' The intercept is ln a in the log-linear form, so exponentiating it gives the
            ' multiplier a.
            Coefficients(0) = Math.Exp(tmpFloat)
            ' Both variance terms must be positive for the square roots in r. The coefficients are
            ' already stored before this test, so when all kept y are equal the caller gets
            ' coefficients, but r = 0 and row 2 is left unwritten.
            If ((NumPoints * LogSumXSQ - LogSumX ^ 2) > 0) And ((NumPoints * LogSumYSQ - LogSumY ^ 2) > 0) Then
                ' r is the Pearson correlation of ln x against ln y, not of the raw data; in the
                ' example above it comes out at about 1.
                r = (NumPoints * LogSumXY - LogSumX * LogSumY) / (Math.Sqrt(NumPoints * LogSumXSQ - LogSumX ^ 2) * Math.Sqrt(NumPoints * LogSumYSQ - LogSumY ^ 2))
                ' The fitted curve is written from column 0 onward, so column 0 receives a fitted
                ' value even though its point took no part in the sums.
                For j = 0 To UBound(DataArray, 2)
                    DataArray(2, j) = Coefficients(0) * (DataArray(0, j) ^ Coefficients(1))
                Next
            Else
                r = 0
                DisplayMessage("Error in regression analysis", 0, "Error")
                r = 0
                gblProcessCancelled = True
            End If
        Else
            DisplayMessage("Error in regression analysis", 0, "Error")
            r = 0
            gblProcessCancelled = True
        End If
    End Function
    ''' <summary>
    ''' Fits y = a*b^x by regressing ln y on raw x: e raised to the slope gives b, and e raised to
    ''' the intercept gives a. As with the power fit, the return value is always True, and failure
    ''' is signalled only through r = 0, a message and gblProcessCancelled.
    ''' </summary>
    Public Function ExponentialRegression(ByRef DataArray(,) As Object, ByRef Coefficients() As Single, ByRef r As Single) As Boolean
        ' Performs an exponential regression analysis on the "x, y" pairs in DataArray matrix
        ' returns Coefficients(2)  
        ' where  y = Coefficients(0) * Coefficients(1) ^ x
        ' DataArray holds x in row 0 and y in row 1; the fitted y is written to row 2
        Dim j, NumPoints As Single
        Dim tmpFloat1, tmpFloat2, SumX, SumY, SumXY, SumXSQ, SumYSQ As Single

        ExponentialRegression = True

        SumX = 0
        SumY = 0
        SumXY = 0
        SumXSQ = 0
        SumYSQ = 0

        tmpFloat1 = 0
        tmpFloat2 = 0
        NumPoints = 0

        If UBound(DataArray, 2) > 2 Then
            NumPoints = UBound(DataArray, 2)
            For j = 1 To NumPoints
                ' Only y is logged, so only a zero y drops the point. x may be zero or negative,
                ' while a negative y still yields NaN from Math.Log.
                If DataArray(1, j) <> 0 Then
                    'linearise  y data only 
                    SumX += DataArray(0, j)
                    SumY += Math.Log(DataArray(1, j))
                    SumXY += DataArray(0, j) * Math.Log(DataArray(1, j))
                    SumXSQ += DataArray(0, j) ^ 2
                    SumYSQ += (Math.Log(DataArray(1, j))) ^ 2
                Else
                    NumPoints -= 1
                End If
            Next
            ' Example: x = 1, 2, 3 and y = 2, 4, 8 give sum x = 6, sum x^2 = 14, sum ln y = 4.159
            ' and sum x*ln y = 9.704. The denominator is then 3*14 - 36 = 6, the slope is 0.693
            ' and the intercept is about 0. These exponentiate to b = 2 and a = 1, so the fit
            ' gives y = 2^x. If every x is equal, the denominator is zero.
            If (NumPoints * SumXSQ - SumX ^ 2) <> 0 Then
                tmpFloat1 = (NumPoints * SumXY - SumX * SumY) / (NumPoints * SumXSQ - SumX ^ 2)
                tmpFloat2 = (SumY * SumXSQ - SumX * SumXY) / (NumPoints * SumXSQ - SumX ^ 2)
                Coefficients(1) = Math.Exp(tmpFloat1)
                Coefficients(0) = Math.Exp(tmpFloat2)
                ' The coefficients are already set before this check, so a constant y still leaves
                ' them written, but with r at 0 and row 2 untouched.
                If ((NumPoints * SumXSQ - SumX ^ 2) > 0) And ((NumPoints * SumYSQ - SumY ^ 2) > 0) Then
                    r = (NumPoints * SumXY - SumX * SumY) / (Math.Sqrt(NumPoints * SumXSQ - SumX ^ 2) * Math.Sqrt(NumPoints * SumYSQ - SumY ^ 2))
                    ' Unlike the power fit, fitted values start at column 1, so column 0 of row 2
                    ' keeps whatever it held.
                    For j = 1 To UBound(DataArray, 2)
                        DataArray(2, j) = Coefficients(0) * (Coefficients(1) ^ DataArray(0, j))
                    Next
                Else
                    r = 0
                    DisplayMessage("Error in regression analysis", 0, "Error")
                    gblProcessCancelled = True
                End If
            Else
                DisplayMessage("Error in regression analysis", 0, "Error")
                r = 0
                gblProcessCancelled = True
            End If

        Else
            DisplayMessage("Error in regression analysis", 0, "Error")
            r = 0
            gblProcessCancelled = True
        End If
    End Function
    ''' <summary>
    ''' Refines the starting values in Coefficients by repeated linearised least-squares steps. Each
    ''' pass computes, for every point, the model value and its partial derivatives, then
    ''' accumulates a normal matrix and a right-hand vector. It solves them for a step and applies
    ''' that step, scaled by Relaxation and Constraint. NumIterations is the iteration limit on
    ''' entry and the pass count on exit, and Correlation returns the last convergence measure.
    ''' </summary>
    Public Function NonLinearRegression(ByRef DataArray(,) As Object, ByRef Model As Integer, ByRef Coefficients() As Single, ByRef Relaxation() As Single, ByRef Position() As Single, _
                                            ByRef Constraint() As Single, ByRef Tolerance As Single, ByRef NumIterations As Single, ByRef Correlation As Single, ByRef WeightPosition As String, ByRef Optimise As Boolean) As Boolean
        ' Performs a non-linear regression analysis on the "x, y" pairs in DataArray matrix
        ' based on Bevington and Robinson 2003.  Data Reduction and Error Analysis for the Physical Sciences 
        ' McGraw Hill
        ' DataArray holds x in row 0 and y in row 1; the fitted y is written to row 2
        ' Coefficients(n) are the model coefficients to be fitted.
        ' Useage
        ' Model = 1  Freundlich Isotherm  
        '           y = Co(x-C1)^C2
        '           Co = Coefficients(0)
        '           C1 = Coefficients(1)
        '           C2 = Coefficients(2) 

        ' Model = 2  S curve overfit  
        '           y = sum of Cn * x^(2 * 2^(-n))

        ' Model = 3  S curve underfit
        '           y = sum of Cn * x^(2^(-n))

        ' Model = 4  Langmuir Model 1
        '           y = Co(x+C1)^C2
        '           Co = Coefficients(0)
        '           C1 = Coefficients(1)
        '           C2 = Coefficients(2) 

        ' Model = 5  Langmuir p1
        '           y = 1/Co + 1/C1 * (1- e^(-xC1/C2))
        '           Co = Coefficients(0)
        '           C1 = Coefficients(1)
        '           C2 = Coefficients(2) 

        ' Model = 6  Langmuir p2
        '           y = 1/Co + 1/C1 * (1- e^(-xC1/C3)) + x / C2
        '           Co = Coefficients(0)
        '           C1 = Coefficients(1)
        '           C2 = Coefficients(2) 
        '           C3 = Coefficients(3) 
        '                     
        Dim k, x, y, PointCount As Integer
        Dim j, NumPoints, NumCoeff As Single
        Dim NewSumSq, NewChi, FuncValue, delta, HoldingVar As Single
        Dim ObservedFuncValue, XValue, Weight, aa As Single
        Dim SumY As Single
        Dim Co, C1, C2, C3 As Single
        Dim TestCo, TestC1, TestC2, TestC3 As Single
        ' Both matrices are square, of size NumCoeff+1, with one row and one column for each
        ' coefficient slot that Position can name.
        Dim DimCoeffMatrix(,), InverseDimCoeffMatrix(,) As Single
        Dim DelFDelC(), CoeffValue(), SumDelSquares() As Single
        Dim Model1 As Single
        Dim OptIterations As Single
        Dim ObservedValue(), ChiTestVal() As Single

        ' An error anywhere below jumps to Problem, which restores the progress display and
        ' cursor and returns False.
        On Error GoTo Problem

        SumY = 0

        Model1 = 0

        aa = 0
        delta = 0
        FuncValue = 0
        NewSumSq = 0
        NewChi = 0
        HoldingVar = 0
        Weight = 0
        ObservedFuncValue = 0
        XValue = 0
        OptIterations = 0
        NumCoeff = 0
        NumPoints = 0

        Co = 0
        C1 = 0
        C2 = 0
        C3 = 0
        TestCo = 0
        TestC1 = 0
        TestC2 = 0
        TestC3 = 0

        NonLinearRegression = True
        ' The flag is cleared so the loop below can run; anything that sets it True during the fit
        ' ends the loop at its next test.
        gblProcessCancelled = False
        ' The wait cursor set here is restored at both the normal exit and the Problem label.
        Cursor.Current = Cursors.WaitCursor
        ' check for enough points to evaluate
        If UBound(DataArray, 2) > 2 Then
            ' Points are columns 1 to UBound(DataArray, 2), and NumPoints is the last zero-based
            ' index after copying. Example: UBound 5 gives five points and NumPoints = 4, copied
            ' into ObservedValue(0 to 4) and ChiTestVal(0 to 4). Column 0 is never read.
            NumPoints = UBound(DataArray, 2) - 1   ' one less than number of members 

            ' NumCoeff is likewise a top index, so a three-coefficient model has NumCoeff = 2 and
            ' each per-coefficient array below holds three slots.
            NumCoeff = UBound(Coefficients)

            ReDim ObservedValue(NumPoints)
            ReDim CoeffValue(NumCoeff)
            ReDim ChiTestVal(NumPoints)
            ReDim DelFDelC(NumCoeff)
            ReDim SumDelSquares(NumCoeff)
            ReDim DimCoeffMatrix(NumCoeff, NumCoeff), InverseDimCoeffMatrix(NumCoeff, NumCoeff)
            ' position arrays values for FF coeff ie column number ie Coeffiecent 1 = column 0

            'load data
            For PointCount = 1 To NumPoints + 1
                ' ObservedValue receives x and ChiTestVal receives the observed y.
                ObservedValue(PointCount - 1) = DataArray(0, PointCount)
                ChiTestVal(PointCount - 1) = DataArray(1, PointCount)
            Next

            ' The caller's limit is kept in OptIterations so that the ByRef NumIterations can
            ' count passes and hand the count back.
            OptIterations = NumIterations
            NumIterations = 0 ' internal iterator counter

            ShowProgress(0, 0, OptIterations, 0, 0, "Non-linear curve fit", "Iterations", "", False)
            Do Until gblProcessCancelled = True
                NumIterations = NumIterations + 1 ' increment iterator counter

                ' zero arrays
                For j = 0 To NumCoeff
                    SumDelSquares(j) = 0
                    CoeffValue(j) = 0
                    DelFDelC(j) = 0
                    For k = 0 To NumCoeff
                        DimCoeffMatrix(j, k) = 0
                        InverseDimCoeffMatrix(j, k) = 0
                    Next k
                Next j

                ' step through each X and Y from data array
                SumY = 0
                For PointCount = 0 To NumPoints
                    XValue = ObservedValue(PointCount)
                    ObservedFuncValue = ChiTestVal(PointCount)

                    ' step thru c0...cn
                    For j = 0 To NumCoeff
                        ' Each point's derivatives are added with += into slots chosen by
                        ' Position, so they must start at zero for every point.
                        DelFDelC(j) = 0 ' zero the cn
                    Next j
                    ' SumY totals the observed y so that its mean can serve as the reference level
                    ' in the convergence test.
                    SumY += ObservedFuncValue
                    Select Case Model
                        Case 1
                            ' Freundlich
                            Co = Coefficients(0)
                            C1 = Coefficients(1)
                            C2 = Coefficients(2)
                            ' check end condition
                            If Co * (XValue - C1) > 0 Then

                                FuncValue = (Co * ((XValue - C1) ^ C2))
                                If Position(0) >= 0 Then
                                    ' Each derivative goes into slot Position(i), scaled by
                                    ' Constraint(i), and a negative Position leaves it out of the
                                    ' system. The derivative with respect to Co here is (x -
                                    ' C1)^C2.
                                    DelFDelC(Position(0)) = DelFDelC(Position(0)) + Constraint(0) * ((XValue - C1) ^ C2)
                                End If
                                If Position(1) >= 0 Then
                                    ' The derivative with respect to C1 carries a minus sign
                                    ' because C1 is subtracted inside the power: -C2*Co*(x -
                                    ' C1)^(C2-1).
                                    DelFDelC(Position(1)) = DelFDelC(Position(1)) + Constraint(1) * (-C2 * Co * ((XValue - C1) ^ (C2 - 1)))
                                End If
                                If Position(2) >= 0 Then
                                    ' The derivative with respect to C2 is Co*(x - C1)^C2*ln(x -
                                    ' C1), the derivative of a power with respect to its exponent.
                                    DelFDelC(Position(2)) = DelFDelC(Position(2)) + Constraint(2) * ((Co * ((XValue - C1) ^ C2)) _
                                        * (Math.Log(XValue - C1)))
                                End If
                            Else
                                NonLinearRegression = False
                                NumIterations = 0
                                Exit For
                            End If
                        Case 2
                            ' sOver
                            FuncValue = 0
                            For x = 0 To NumCoeff
                                ' The exponent is 2*2^(-x), giving 2, 1, 0.5 and 0.25 for
                                ' coefficients 0 to 3. The model is linear in its coefficients, so
                                ' each derivative is just that power of x.
                                Model1 = 2 * (2 ^ (1 - (x + 1)))
                                FuncValue = FuncValue + Coefficients(x) * XValue ^ Model1
                                If Position(x) >= 0 Then
                                    DelFDelC(Position(x)) = DelFDelC(Position(x)) + Constraint(x) * XValue ^ Model1
                                End If
                            Next x
                        Case 3
                            ' sUnder
                            FuncValue = 0
                            For x = 0 To NumCoeff
                                ' The exponents here are 2^(-x), giving 1, 0.5 and 0.25 for
                                ' coefficients 0 to 2. Unlike model 2, each derivative is stored
                                ' straight into slot x, without Position or Constraint.
                                Model1 = (2 ^ (1 - (x + 1)))
                                FuncValue = FuncValue + Coefficients(x) * XValue ^ Model1
                                DelFDelC(x) = XValue ^ Model1
                            Next x
                        Case 4   'Langmuir 1  y = Co(x+C1)^C2 
                            Co = Coefficients(0)
                            C1 = Coefficients(1)
                            C2 = Coefficients(2)
                            ' check end condition.. if 0 then set everythng to zero
                            If Co * (XValue + C1) > 0 Then
                                FuncValue = (Co * ((XValue + C1) ^ C2))
                                If Position(0) >= 0 Then
                                    DelFDelC(Position(0)) = DelFDelC(Position(0)) + Constraint(0) * ((XValue + C1) ^ C2)
                                End If
                                If Position(1) >= 0 Then
                                    ' With C1 added inside the power, the derivative with respect
                                    ' to C1 is positive: C2*Co*(x + C1)^(C2-1).
                                    DelFDelC(Position(1)) = DelFDelC(Position(1)) + Constraint(1) * (C2 * Co * ((XValue + C1) ^ (C2 - 1)))
                                End If
                                If Position(2) >= 0 Then
                                    DelFDelC(Position(2)) = DelFDelC(Position(2)) + Constraint(2) * ((Co * ((XValue + C1) ^ C2)) _
                                        * (Math.Log(XValue + C1)))
                                End If
                            Else
                                Co = 0
                                C1 = 0
                                NumIterations = 0
                                NonLinearRegression = False
                                Exit For
                            End If


                        Case 5 'Langmuir p1    1/Co + 1/C1 * (1 - e^(-xC1/C2))
                            Co = Coefficients(0)
                            C1 = Coefficients(1)
                            C2 = Coefficients(2)

                            ' Co, C1 and C2 all serve as divisors here, while the convergence pass
                            ' below skips a point whenever any of them is zero.
                            FuncValue = (1 / Co) + (1 / (C1) * (1 - Math.Exp(-(XValue * C1 / C2))))
                            If Position(0) >= 0 Then
                                DelFDelC(Position(0)) = DelFDelC(Position(0)) + Constraint(0) * ((-1 / (Co ^ 2)))
                            End If
                            If Position(1) >= 0 Then
                                DelFDelC(Position(1)) = DelFDelC(Position(1)) + Constraint(1) * ((1 / C1) * (XValue / C2 * Math.Exp(-(XValue * C1 / C2))) - (1 - Math.Exp(-(XValue * C1 / C2))) * (1 / C1 ^ 2))
                            End If
                            If Position(2) >= 0 Then
                                ' By the chain rule through the exponent -x*C1/C2, the derivative
                                ' with respect to C2 is -(1/C1)*e^(-x*C1/C2)*x*C1/C2^2.
                                DelFDelC(Position(2)) = DelFDelC(Position(2)) + Constraint(2) * (-1 / C1 * (Math.Exp((-XValue * C1 / C2))) * _
                                                       (XValue * C1 / (C2 ^ 2)))
                            End If

                        Case 6 'Langmuir p2    1/Co + 1/C1 * (1 - e^(-xC1/C3)) + x / C2 
                            Co = Coefficients(0)
                            C1 = Coefficients(1)
                            C2 = Coefficients(2)
                            C3 = Coefficients(3)

                            ' A zero C3 is replaced by C2 for this point, so when Coefficients(3)
                            ' is 0 the exponent uses C2 as its scale.
                            If C3 = 0 Then C3 = C2
                            FuncValue = (1 / Co) + (((1 / (C1) * (1 - Math.Exp(-(XValue * C1 / C3)))) + (1 / C2 * XValue)))
                            If Position(0) >= 0 Then
                                DelFDelC(Position(0)) = DelFDelC(Position(0)) + Constraint(0) * ((-1 / (Co ^ 2)))
                            End If
                            If Position(1) >= 0 Then
                                DelFDelC(Position(1)) = DelFDelC(Position(1)) + Constraint(1) * ((1 / C1) * (XValue / C3 * Math.Exp(-(XValue * C1 / C3))) - (1 - Math.Exp(-(XValue * C1 / C3))) * (1 / C1 ^ 2))
                            End If
                            If Position(2) >= 0 Then
                                ' The x/C2 term is linear in x, so its derivative with respect to
                                ' C2 is -x/C2^2.
                                DelFDelC(Position(2)) = DelFDelC(Position(2)) + Constraint(2) * (-1 / (C2 ^ 2)) * XValue
                            End If
                            If Position(3) >= 0 Then
                                DelFDelC(Position(3)) = DelFDelC(Position(3)) + Constraint(3) * (-1 / C1 * (Math.Exp((-XValue * C1 / C3)))) * (XValue * C1 / (C3 ^ 2))

                            End If
                    End Select

                    ' delta is the residual y - f at the current coefficients, and its sign sets
                    ' the direction of the step.
                    delta = ObservedFuncValue - FuncValue

                    Select Case WeightPosition
                        Case "Low"  'low value, high weigting
                            Weight = 1 / (Math.Abs(ObservedFuncValue))
                        Case "High"  'high value low weighting
                            Weight = (Math.Abs(ObservedFuncValue))
                        Case Else
                            Weight = 1  'set to one is having no impact
                    End Select
                    ' Weight is set to 1 after the Select Case, so every point counts equally in
                    ' the sums whatever WeightPosition holds.
                    Weight = 1
                    'accumulate terms
                    For j = 0 To NumCoeff

                        ' SumDelSquares gathers the sum of w*delta*df/dc(j), and DimCoeffMatrix
                        ' gathers the sum of w*df/dc(j)*df/dc(k). Solving DimCoeffMatrix*step =
                        ' SumDelSquares gives the least-squares step for the linearised model.
                        SumDelSquares(j) = SumDelSquares(j) + (Weight * (delta * DelFDelC(j)))
                        For k = 0 To NumCoeff
                            DimCoeffMatrix(j, k) = DimCoeffMatrix(j, k) + Weight * DelFDelC(j) * DelFDelC(k)
                        Next k

                    Next j
                Next PointCount

                ' A zero count means a domain failure in model 1 or 4 during this pass, so the
                ' solve is skipped.
                If NumIterations <> 0 Then
                    ' MatrixInvert writes into InverseDimCoeffMatrix, and its Boolean result
                    ' decides whether a step is taken. MatrixMultiply then forms the step vector
                    ' in CoeffValue from that inverse and SumDelSquares.
                    If MatrixInvert(DimCoeffMatrix, InverseDimCoeffMatrix) Then
                        MatrixMultiply(InverseDimCoeffMatrix, SumDelSquares, CoeffValue)
                        For j = 0 To NumCoeff
                            ' The step for coefficient j is read from slot Position(j), then
                            ' scaled by Constraint(j) and Relaxation(j). A Relaxation of 1 takes
                            ' the full step and smaller values damp it. A negative Position holds
                            ' the coefficient where it is.
                            If Position(j) >= 0 Then Coefficients(j) += (Relaxation(j) * (CoeffValue(Position(j)) * Constraint(j)))
                        Next j
                        'test convergence
                        HoldingVar = SumY / (Math.Abs(NumPoints + 1))
                        NewSumSq = 0
                        NewChi = 0
                        ' This pass uses the updated coefficients. NewSumSq sums the squared
                        ' distances of fitted values from the mean, and NewChi sums those of the
                        ' observed values.
                        For PointCount = 0 To NumPoints
                            ' run the coeff over the data to get observed chi, and then run coeff over data to get corr
                            XValue = ObservedValue(PointCount) ' x values
                            ObservedFuncValue = ChiTestVal(PointCount)
                            Select Case Model
                                Case 1
                                    ' Freundlich
                                    TestCo = Coefficients(0)
                                    TestC1 = Coefficients(1)
                                    TestC2 = Coefficients(2)
                                    ' Points with x at or below C1 are left out of NewSumSq here
                                    ' but still add to NewChi.
                                    If XValue - TestC1 > 0 Then
                                        NewSumSq = NewSumSq + (((TestCo * ((XValue - TestC1) ^ TestC2))) - HoldingVar) ^ 2
                                    End If
                                Case 2
                                    ' sOverfit
                                    ' define nxc results
                                    aa = 0
                                    For y = 0 To UBound(Coefficients)
                                        aa = aa + Coefficients(y) * (XValue ^ (2 * (2 ^ (1 - (y + 1)))))
                                    Next

                                    NewSumSq = NewSumSq + (aa - HoldingVar) ^ 2
                                Case 3
                                    ' sUnder
                                    aa = 0
                                    For y = 0 To UBound(Coefficients)
                                        aa = aa + Coefficients(y) * (XValue ^ (2 ^ (1 - (y + 1))))
                                    Next
                                    NewSumSq = NewSumSq + (aa - HoldingVar) ^ 2
                                Case 4
                                    ' Langmuir 1
                                    TestCo = Coefficients(0)
                                    TestC1 = Coefficients(1)
                                    TestC2 = Coefficients(2)
                                    NewSumSq = NewSumSq + (((TestCo * ((XValue + TestC1) ^ TestC2)) - HoldingVar) ^ 2)
                                Case 5
                                    ' Langmuir p1
                                    TestCo = Coefficients(0)
                                    TestC1 = Coefficients(1)
                                    TestC2 = Coefficients(2)
                                    ' A point is skipped when any coefficient used as a divisor is
                                    ' zero.
                                    If TestCo <> 0 And TestC1 <> 0 And TestC2 <> 0 Then
                                        NewSumSq = NewSumSq + (((1 / TestCo) + (1 / (TestC1) * (1 - Math.Exp(-(XValue * TestC1 / TestC2)))) - HoldingVar) ^ 2)
                                    End If
                                Case 6
                                    ' Langmuir p2
                                    TestCo = Coefficients(0)
                                    TestC1 = Coefficients(1)
                                    TestC2 = Coefficients(2)
                                    TestC3 = Coefficients(3)
                                    If TestCo <> 0 And TestC1 <> 0 And TestC2 <> 0 And TestC3 <> 0 Then
                                        NewSumSq = NewSumSq + ((1 / TestCo) + (1 / (TestC1) * (1 - Math.Exp(-(XValue * TestC1 / TestC3)))) + 1 / TestC2 * XValue - HoldingVar) ^ 2
                                    End If
                            End Select
                            NewChi = NewChi + ((ObservedFuncValue - HoldingVar) ^ 2)
                        Next PointCount

                        ' Correlation is the square root of explained over total variation about
                        ' the mean, so 1 means the fitted values spread about the mean as much as
                        ' the data do. If every y equals the mean, NewChi is 0 and the Single
                        ' division gives NaN or infinity, which never meets the tolerance test.
                        Correlation = Math.Sqrt(NewSumSq / NewChi)

                        If Optimise = True Then
                        End If
                    Else
                        'Possible singular matrix situation
                        NonLinearRegression = False

                        Exit Do

                    End If  'solve testing ends here
                End If  ' number checking ends here

                ' test exit function
                If NumIterations > OptIterations Or NumIterations = 0 Or (Correlation > (1 - Tolerance) And Correlation <= (1 + Tolerance)) Then
                    ' The loop stops when the count passes the limit, when a domain failure has
                    ' zeroed the count, or when Correlation lies above 1 - Tolerance and at most 1
                    ' + Tolerance. For example, a Tolerance of 0.001 stops once Correlation is
                    ' above 0.999 and at most 1.001.
                    Exit Do
                End If

                ' Progress shows the pass count against the limit, along with the current
                ' Correlation to six decimals.
                ShowProgress(0, NumIterations, OptIterations, 0, 0, "Non-linear curve fit", "Convergence: " & VB6.Format(Correlation, "#0.000000"), NumIterations, False)

            Loop  'end of do
            ' The fitted curve is written to columns 1 to UBound(DataArray, 2) however the loop
            ' ended, including after a failure.
            For PointCount = 1 To UBound(DataArray, 2)

                Select Case Model
                    Case 1
                        ' Models 1, 4, 5 and 6 take their coefficients from the Test variables
                        ' copied in the last convergence pass, while models 2 and 3 read
                        ' Coefficients directly.
                        DataArray(2, PointCount) = TestCo * ((DataArray(0, PointCount) - TestC1) ^ TestC2)
                    Case 2
                        ' sOverfit
                        DataArray(2, PointCount) = 0
                        ' define nxc results
                        For y = 0 To UBound(Coefficients)
                            DataArray(2, PointCount) = DataArray(2, PointCount) + Coefficients(y) * (DataArray(0, PointCount) ^ (2 * (2 ^ (1 - (y + 1)))))
                        Next

                    Case 3
                        ' sUnderfit
                        DataArray(2, PointCount) = 0
                        ' define nxc results
                        For y = 0 To UBound(Coefficients)
                            DataArray(2, PointCount) = DataArray(2, PointCount) + Coefficients(y) * (DataArray(0, PointCount) ^ (2 ^ (1 - (y + 1))))
                        Next

                    Case 4
                        DataArray(2, PointCount) = TestCo * ((DataArray(0, PointCount) + TestC1) ^ TestC2)
                    Case 5
                        DataArray(2, PointCount) = (1 / TestCo) + (1 / (TestC1) * (1 - Math.Exp(-DataArray(0, PointCount) * TestC1 / TestC2)))
                    Case 6
                        DataArray(2, PointCount) = (1 / TestCo) + (1 / (TestC1) * (1 - Math.Exp(-DataArray(0, PointCount) * TestC1 / TestC3))) + (1 / TestC2 * DataArray(0, PointCount))
                    Case Else
                        ' A Model outside 1 to 6 leaves zeros in row 2.
                        DataArray(2, PointCount) = 0
                End Select
            Next PointCount
        End If

        ' On the normal exit the progress display is cleared and the cursor restored, keeping the
        ' return value set above.
        ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
        Cursor.Current = Cursors.Default
        Exit Function

' Any runtime error lands here. Coefficients may already hold values changed by earlier passes,
' and False is returned.
Problem:
        NonLinearRegression = False
        ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
        Cursor.Current = Cursors.Default
    End Function

#End Region

End Module
