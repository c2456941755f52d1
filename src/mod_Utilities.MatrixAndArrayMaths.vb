' Numerical helpers for two-dimensional Object tables in which row 0 holds x values, row 1 holds y
' values and row 2 receives fitted values. Column 0 is skipped by the fitting, search and sort
' routines. MultilinearRegression builds normal equations and solves them by calling MatrixInvert
' and then MatrixMultiply, writing the coefficients and fitted values back. CubicSpline solves a
' tridiagonal system for second derivatives and writes evaluated values into row 2. The remaining
' functions stand alone, and MatrixInvert reads and sets the global gblProcessCancelled flag.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module mod_Utilities

    ''' <summary>
    ''' Fits y as a sum of powers of x whose exponents halve from term to term: term k uses x^(Model
    ''' / 2^k). Model 1 gives x, x^0.5, x^0.25 and Model 2 gives x^2, x, x^0.5. There are
    ''' UBound(Coefficients)+1 terms, and data come from columns 1 to UBound(DataArray, 2). The
    ''' result is always True, and when UBound(DataArray, 2) is 2 or less nothing is changed.
    ''' </summary>
    Public Function MultilinearRegression(ByRef DataArray(,) As Object, ByRef Model As Integer, ByRef Coefficients() As Single) As Boolean
        '+ Performs a multilinear regression analysis on the supplied data array, returns the coefficients in the object's Coefficients array.
        'Model is the order of the model that is fitted to the data
        Dim intIndexX, intIndexY, intLoopIndex As Integer
        Dim intCoeffCounter As Integer = 0
        Dim intDataCounter As Integer = 0
        Dim intNumDataPoints As Integer = 0
        Dim intEquationOrder As Integer = 0
        Dim blnReturn As Boolean = True

        If UBound(DataArray, 2) > 2 Then
            ' intNumDataPoints is the last zero-based index into d and r, so data columns
            ' 1..UBound map to indices 0..UBound-1.
            intNumDataPoints = UBound(DataArray, 2) - 1
            intEquationOrder = UBound(Coefficients)
            Dim d(intNumDataPoints) As Single
            Dim r(intNumDataPoints) As Single
            ' sl holds the normal-equation matrix, b its right-hand side, cb the inverse of sl and
            ' a the solved coefficients.
            Dim sl(intEquationOrder, intEquationOrder) As Single
            Dim s(intEquationOrder) As Single
            Dim b(intEquationOrder) As Single
            Dim bl(intEquationOrder, intEquationOrder) As Single
            Dim a(intEquationOrder) As Single
            Dim cb(intEquationOrder, intEquationOrder) As Single

            '+ Fill the x and y arrays
            For intDataCounter = 1 To intNumDataPoints + 1
                d(intDataCounter - 1) = DataArray(0, intDataCounter)
                r(intDataCounter - 1) = DataArray(1, intDataCounter)
            Next intDataCounter

            For intIndexY = 0 To intEquationOrder
                For intIndexX = 0 To intEquationOrder
                    sl(intIndexY, intIndexX) = 0
                Next intIndexX
            Next intIndexY

            '+ Complete the SL Matrix
            For intIndexY = 0 To intEquationOrder
                For intIndexX = 0 To intEquationOrder
                    For intLoopIndex = 0 To intNumDataPoints
                        ' Each entry sums x^(e_i + e_j) over all points, where e_k = Model *
                        ' 2^(-k); for Model 1 with i = j = 1, each point adds x^(0.5+0.5) = x. A
                        ' Model other than 1 or 2 leaves sl at zero.
                        Select Case Model
                            Case 1
                                sl(intIndexY, intIndexX) = sl(intIndexY, intIndexX) + d(intLoopIndex) ^ (1 * (2 ^ (1 - (intIndexX + 1))) + 1 * (2 ^ (1 - (intIndexY + 1))))
                            Case 2
                                sl(intIndexY, intIndexX) = sl(intIndexY, intIndexX) + d(intLoopIndex) ^ (2 * (2 ^ (1 - (intIndexX + 1))) + 2 * (2 ^ (1 - (intIndexY + 1))))
                        End Select
                    Next intLoopIndex
                Next intIndexX
            Next intIndexY

            '+ Complete the S Matrix
            For intIndexY = 0 To intEquationOrder
                b(intIndexY) = 0
            Next intIndexY

            ' b(k) sums x^e_k * y over all points, giving the right-hand side of the normal
            ' equations.
            For intIndexY = 0 To intEquationOrder
                For intIndexX = 0 To intNumDataPoints
                    Select Case Model
                        Case 1
                            b(intIndexY) = b(intIndexY) + d(intIndexX) ^ (1 * (2 ^ (1 - (intIndexY + 1)))) * r(intIndexX)
                        Case 2
                            b(intIndexY) = b(intIndexY) + d(intIndexX) ^ (2 * (2 ^ (1 - (intIndexY + 1)))) * r(intIndexX)
                    End Select
                Next intIndexX
            Next intIndexY

            '+ calculate the solutions
            MatrixInvert(sl, cb)
            ' MatrixInvert leaves the inverse of sl in cb, and MatrixMultiply then forms cb times
            ' b in a, the least-squares solution of sl·a = b.
            MatrixMultiply(cb, b, a)

            '+ put the results back into the coefficients array
            For intIndexY = 0 To intEquationOrder
                Coefficients(intIndexY) = a(intIndexY)
            Next intIndexY

            '+ load x calculations into data array
            For intIndexX = 1 To UBound(DataArray, 2)
                DataArray(2, intIndexX) = 0
                For intIndexY = 1 To intEquationOrder + 1
                    Select Case Model
                        Case 1
                            DataArray(2, intIndexX) = DataArray(2, intIndexX) + (Coefficients(intIndexY - 1) * (DataArray(0, intIndexX) ^ (1 * (2 ^ (1 - (intIndexY))))))
                        Case 2
                            DataArray(2, intIndexX) = DataArray(2, intIndexX) + (Coefficients(intIndexY - 1) * (DataArray(0, intIndexX) ^ (2 * (2 ^ (1 - (intIndexY))))))
                    End Select
                Next intIndexY
            Next intIndexX
        End If
        Return blnReturn
    End Function

    ''' <summary>
    ''' Treats DataArray as one-based: index 0 is ignored and n = UBound(DataArray). Returns the
    ''' mean and sets stDev to the sample standard deviation from running sums. For the values 2 and
    ''' 4 the sum is 6 and the sum of squares is 20, so (2*20 - 36)/(2*1) = 2, giving stDev 1.414
    ''' and a mean of 3.
    ''' </summary>
    Public Function Average(ByRef DataArray As Object, ByRef stDev As Single) As Single
        Dim sngReturn As Single
        Dim intCount As Integer = 0
        Dim intIndex As Integer = 0
        Dim intNumElements As Integer = 0

        stDev = 0
        intNumElements = UBound(DataArray)

        '+ Calculate the average
        For intIndex = 1 To intNumElements
            sngReturn = sngReturn + DataArray(intIndex)
            stDev = stDev + DataArray(intIndex) ^ 2
        Next intIndex
        ' An empty range returns 0 for both results. With exactly one element the deviation step
        ' is skipped, so stDev keeps the accumulated sum of squares.
        If intNumElements <> 0 Then
            '+ Calculate the stDev
            If intNumElements <> 1 Then
                stDev = ((intNumElements * stDev - sngReturn ^ 2) / (intNumElements * (intNumElements - 1)))
                ' For equal values, rounding can make the difference slightly negative; clamping
                ' it to 0 keeps Math.Sqrt from returning NaN.
                If stDev > 0 Then stDev = Math.Sqrt(stDev) Else stDev = 0
            End If
            sngReturn = sngReturn / intNumElements
        Else
            sngReturn = 0
            stDev = 0
        End If

        Return sngReturn
    End Function

    ''' <summary>
    ''' Returns the index of the first column from 1 whose row-0 text begins with "Maximum", or 0
    ''' when no column matches; column 0 is never checked.
    ''' </summary>
    Public Function FindMax(ByRef DataArray(,) As Object) As Integer
        '+ Finds the first maximum in a given array
        Dim nReturn As Integer = 0
        For intIndex As Integer = 1 To UBound(DataArray, 2)
            If Mid(DataArray(0, intIndex), 1, 7) = "Maximum" Then
                nReturn = intIndex
                Exit For
            End If
        Next intIndex

        Return nReturn
    End Function

    ''' <summary>
    ''' Bubble sort of whole columns, keyed on row ArrayPosition with values read through Val, so
    ''' non-numeric text counts as 0. Column 0 is never moved. Each pass walks leftward from the
    ''' last column, and a pass with no swap ends the sort.
    ''' </summary>
    Public Sub ArraySort(ByRef ArrayName(,) As Object, ByRef ArrayPosition As Single, ByRef Ascending As Boolean)
        '+ Sorts a doubly dimension array based on a particular row. Does not return a value just sorts ByRef
        Dim a() As Object
        ReDim a(UBound(ArrayName, 1))
        Dim loopcounter As Integer
        Dim dblFirstNum As Single
        Dim dblSecondNum As Single
        Dim i As Integer
        Dim blnCounter As Boolean = False

        i = UBound(ArrayName, 2)
        ' After the decrement, dblFirstNum belongs to column i+1. When i reaches 0 and a swap
        ' occurred, i resets to the last column and the next comparison is skipped, because that
        ' column has no right neighbour.
        Do While i > 0
            dblFirstNum = Val(ArrayName(ArrayPosition, i))
            i = i - 1
            If i = 0 Then
                If blnCounter = False Then Exit Do
                blnCounter = False
                i = UBound(ArrayName, 2)
            End If
            If i <> UBound(ArrayName, 2) Then
                dblSecondNum = Val(ArrayName(ArrayPosition, i))
                ' When Ascending, a larger value moves to the higher index, so the columns end in
                ' non-decreasing order left to right. Otherwise the order is non-increasing.
                If (Ascending And dblFirstNum < dblSecondNum) Or (Not Ascending And dblFirstNum > dblSecondNum) Then
                    ' Swaps columns i and i+1 across every row through the temporary a, so each
                    ' record stays together.
                    For loopcounter = 0 To UBound(ArrayName, 1)
                        a(loopcounter) = ArrayName(loopcounter, i + 1)
                        ArrayName(loopcounter, i + 1) = ArrayName(loopcounter, i)
                        ArrayName(loopcounter, i) = a(loopcounter)
                    Next loopcounter
                    blnCounter = True
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Packs the square matrix into the one-dimensional DC at index C1*(C1-1)/2 + R1 and runs one
    ''' sweep per column from the last column to the first. It then reads ReturnArray back through
    ''' the same index. The result is True even when the matrix is not square.
    ''' </summary>
    Public Function MatrixInvert2(ByRef ArrayName(,) As Single, ByRef ReturnArray(,) As Single) As Boolean
        '+ Triangular matrix solution. does not work
        Dim DR As Single
        Dim DC() As Single
        Dim R1 As Short
        Dim C1 As Short
        Dim R2 As Single
        Dim blnReturn As Boolean = True

        ReDim DC(UBound(ArrayName, 1) * UBound(ArrayName, 2))
        Dim TEMP1 As Single
        Dim TEMP2 As Single
        Dim DC2(UBound(DC)) As Single
        Dim C2 As Short
        Dim R2_TEMP As Single
        Dim R1_TEMP As Short
        Dim R3 As String

        If UBound(ArrayName, 1) = UBound(ArrayName, 2) Then
            For R1 = 0 To UBound(ArrayName, 1)
                For C1 = 0 To UBound(ArrayName, 2)
                    DC(C1 * (C1 - 1) / 2 + R1) = ArrayName(R1, C1)
                Next C1
            Next R1

            For C1 = UBound(ArrayName, 2) To 0 Step -1
                TEMP1 = DC(0)
                R2 = 1
                For R1 = 1 To UBound(ArrayName, 2)
                    R2_TEMP = R2
                    R2 = R2 + R1
                    TEMP2 = DC(R2_TEMP + 1)
                    DC2(R1) = -TEMP2 / TEMP1
                    If R1 > C1 Then DC2(R1) = -DC2(R1)
                    For C2 = R2_TEMP + 2 To R2
                        DC(C2 - R1) = DC(C2) + TEMP2 * DC2(C2 - R2_TEMP)
                    Next C2
                Next R1
                R2_TEMP = R2_TEMP - 1
                DC(R2) = 1 / TEMP1
                For R1 = 1 To UBound(ArrayName, 2)
                    DC(R2_TEMP + R1) = DC2(R1)
                Next R1
            Next C1

            For R1 = 0 To UBound(ReturnArray, 1)
                For C1 = 0 To UBound(ReturnArray, 2)
                    ReturnArray(R1, C1) = DC(C1 * (C1 - 1) / 2 + R1)
                Next C1
            Next R1
        Else
            R3 = "Not a square array, cannot invert. "
            DisplayMessage(R3, 0, "Error")
        End If
        Return blnReturn
    End Function

    ''' <summary>
    ''' In-place Gauss-Jordan inversion without row exchanges: each pass takes column 0 of the
    ''' current row as the pivot. Shifting every row left one place and writing the new entry into
    ''' the last column brings the next original column into position 0. After one pass per row,
    ''' ReturnArray holds the inverse; it must already have the same bounds as ArrayName.
    ''' </summary>
    Public Function MatrixInvert(ByRef ArrayName(,) As Single, ByRef ReturnArray(,) As Single) As Boolean
        '+ Does a matrix inversion, is a Gauss Jordan elimination.
        Dim IntCounter As Short
        Dim blnReturn As Boolean = True
        Dim RowIndex As Short
        Dim ColumnIndex As Short
        Dim CurrentMultiplier As Single
        Dim CurrentProduct As Single
        Dim NumRows As Short
        Dim NumColumns As Short
        Dim SecondIndex As Short
        Dim Temp As String

        If UBound(ArrayName, 1) = UBound(ArrayName, 2) Then
            '+ Basic matrix is square
            RowIndex = CShort(UBound(ArrayName, 1))
            For ColumnIndex = 0 To RowIndex
                '+ Copy the original matrix into the reduced matrix
                For IntCounter = 0 To RowIndex
                    ReturnArray(ColumnIndex, IntCounter) = ArrayName(ColumnIndex, IntCounter)
                Next IntCounter
            Next ColumnIndex

            ' For [[2,0],[0,4]], pass 0 makes row 0 [0, 0.5] and row 1 [4, 0]. Pass 1 makes row 1
            ' [0, 0.25] and row 0 [0.5, 0], which is the inverse.
            For ColumnIndex = 0 To RowIndex
                'Divide row by ReturnArray ColumnIndex, IndexWihinRow
                CurrentMultiplier = ReturnArray(ColumnIndex, 0)
                For IntCounter = 0 To RowIndex
                    ' A zero pivot sets the shared gblProcessCancelled flag, which skips
                    ' elimination from then on and makes the function return False. The flag is
                    ' never cleared here, so a True value on entry has the same effect.
                    If CurrentMultiplier <> 0 Then
                        If IntCounter < RowIndex Then
                            ReturnArray(ColumnIndex, IntCounter) = ReturnArray(ColumnIndex, IntCounter + 1) / CurrentMultiplier
                        Else
                            ReturnArray(ColumnIndex, IntCounter) = 1 / CurrentMultiplier
                        End If
                    Else
                        mod_Global.gblProcessCancelled = True
                    End If
                Next IntCounter
                If Not mod_Global.gblProcessCancelled Then
                    For SecondIndex = 0 To RowIndex
                        If SecondIndex <> ColumnIndex Then
                            CurrentMultiplier = ReturnArray(SecondIndex, 0)
                            For IntCounter = 0 To RowIndex
                                CurrentProduct = ReturnArray(ColumnIndex, IntCounter) * CurrentMultiplier
                                If IntCounter < RowIndex Then
                                    ' Every other row shifts left one place and subtracts the
                                    ' pivot row scaled by its own column-0 value, which clears
                                    ' that column; the last column receives the negated product.
                                    ReturnArray(SecondIndex, IntCounter) = ReturnArray(SecondIndex, IntCounter + 1) - CurrentProduct
                                Else
                                    ReturnArray(SecondIndex, IntCounter) = -CurrentProduct
                                End If
                            Next IntCounter
                        End If
                    Next SecondIndex
                End If
            Next ColumnIndex
            If mod_Global.gblProcessCancelled Then blnReturn = False
        Else
            Temp = "Not a square array. Cannot invert. "
            DisplayMessage(Temp, 0, "Error")
            blnReturn = False
        End If

        Return blnReturn
    End Function

    ''' <summary>
    ''' Multiplies a square matrix by a vector: element i of ReturnArray is the dot product of row i
    ''' with Array2. All four upper bounds must match and ReturnArray must already be sized;
    ''' otherwise an error message is shown and False is returned.
    ''' </summary>
    Public Function MatrixMultiply(ByVal Array1(,) As Single, ByVal Array2() As Single, ByRef ReturnArray() As Single) As Boolean
        '+ Performs matrix multiplication
        '+ ***************************************************************************************************************************
        Dim intRowIndex As Integer
        Dim intColIndex As Integer
        Dim NumRows As Integer
        Dim blnReturn As Boolean = True
        Dim dblCalc As Single
        Dim strTemp As String
        Dim nTemp As Integer
        Dim intLoopCounter As Integer
        Dim Temp As String

        NumRows = UBound(Array1, 1)
        If (UBound(Array1, 2) = NumRows And UBound(Array2, 1) = NumRows And UBound(ReturnArray, 1) = NumRows) Then
            For intRowIndex = 0 To NumRows
                dblCalc = 0
                For intColIndex = 0 To NumRows
                    dblCalc = dblCalc + Array1(intRowIndex, intColIndex) * Array2(intColIndex)
                Next
                ReturnArray(intRowIndex) = dblCalc
            Next intRowIndex

        Else
            strTemp = "Incompatible arrays for multiplication"
            nTemp = 0
            DisplayMessage(strTemp, nTemp, "Error")
            blnReturn = False
        End If

        Return blnReturn
    End Function


    ''' <summary>
    ''' Late-bound product of two two-dimensional arrays, computed one result column per column of
    ''' Array2. Only the inner bounds are compared, so ReturnArray must already have bounds
    ''' (UBound(Array1,1), UBound(Array2,2)).
    ''' </summary>
    Public Function Matrix2Multiply(ByVal Array1 As Object, ByVal Array2 As Object, ByRef ReturnArray As Object) As Boolean
        '+ Same as above but multiplies two dimensional arrays
        Dim Count As Single
        Dim intRowIndex As Integer
        Dim intColIndex As Integer
        Dim NumRows As Integer
        Dim blnReturn As Boolean = True
        Dim dblCalc As Single
        Dim strTemp As String
        Dim nTemp As Integer
        Dim intLoopCounter As Integer
        Dim Temp As String

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        NumRows = UBound(Array1, 1)
        If UBound(Array1, 2) = UBound(Array2, 1) Then
            For Count = 0 To UBound(Array2, 2)
                For i = 0 To UBound(Array1, 1)
                    dblCalc = 0
                    For j = 0 To UBound(Array1, 2)
                        dblCalc = dblCalc + Array1(i, j) * Array2(j, Count)
                    Next
                    ReturnArray(i, Count) = dblCalc
                Next
            Next Count
        Else
            strTemp = "Incompatible arrays for multiplication"
            nTemp = 0
            DisplayMessage(strTemp, nTemp, "Error")
            blnReturn = False
        End If

        Return blnReturn
    End Function

    ''' <summary>
    ''' A NumDecimals of 1 or more rounds down to a multiple of 10^(NumDecimals-1) and then always
    ''' adds one step: 123 with 2 gives 120 + 10 = 130, and 120 also gives 130. Zero or negative
    ''' values keep -NumDecimals decimal places: 1.23 with -1 gives Int(13.3) * 0.1 = 1.3. Int
    ''' floors toward negative infinity.
    ''' </summary>
    Public Function RoundUp(ByVal NumValue As Single, ByVal NumDecimals As Short) As Single
        '+ Rounds a number to the specified number of decimal places, in the up direction
        '+ ************************************************************************************************************
        Dim sngReturn As Single = 0

        If NumDecimals >= 1 Then sngReturn = (Int(NumValue / (10 ^ (NumDecimals - 1))) * (10 ^ (NumDecimals - 1))) + (10 ^ (NumDecimals - 1))
        If NumDecimals < 1 Then sngReturn = (Int(NumValue * (10 ^ Math.Abs(NumDecimals)) + (1)) * (10 ^ NumDecimals))

        Return sngReturn
    End Function

    ''' <summary>
    ''' Uses the same scaling as RoundUp without the added step: 123 with 2 gives 120, and 1.27 with
    ''' -1 gives 1.2. Negative inputs also floor toward negative infinity.
    ''' </summary>
    Public Function RoundDown(ByVal NumValue As Single, ByVal NumDecimals As Short) As Single
        '+ Rounds a number to the specified number of decimal places in the down direction
        '+ ************************************************************************************************************

        Dim sngReturn As Single = 0

        If NumDecimals >= 1 Then sngReturn = ((Int(NumValue / (10 ^ (NumDecimals - 1))) - (0)) * (10 ^ (NumDecimals - 1)))
        If NumDecimals < 1 Then sngReturn = (((Int(NumValue * (10 ^ Math.Abs(NumDecimals))) - (0)) * (10 ^ NumDecimals)))

        Return sngReturn
    End Function

    ''' <summary>
    ''' Maps the leading character of NumValue's scientific form to a step: 0 and 7 give 7, 5 gives
    ''' 5, 4 and 8 give 4, 3, 6 and 9 give 6, and 1 and 2 give 5. For example, 8200 formats as
    ''' 8.2E+003, so the digit 8 gives 4. For a negative value the first character is "-", Val
    ''' returns 0, and the result is 7.
    ''' </summary>
    Public Function DivideUp(ByVal NumValue As Single) As Single
        '+ Finds the average number with a particular exponent determined in part by the first number.
        Dim sngReturn As Single = 0
        Dim sngTemp As Single = 0

        sngTemp = Val(Mid(VB6.Format(NumValue, "0.0E+000"), 1, 1))
        If sngTemp Mod 7 = 0 Then
            sngReturn = 7
        ElseIf sngTemp Mod 5 = 0 Then
            sngReturn = 5
        ElseIf sngTemp Mod 4 = 0 Then
            sngReturn = 4
        ElseIf sngTemp Mod 3 = 0 Then
            sngReturn = 6
        Else
            sngReturn = 5
        End If

        Return sngReturn
    End Function

    ''' <summary>
    ''' Solves for the second derivative at each point in columns 1..UBound(DataArray, 2) and stores
    ''' them in Coefficients from index 0, which must be large enough to hold them. IEnd 1 fixes the
    ''' end values at zero, 2 makes each end equal its neighbour, and 3 extrapolates the ends
    ''' linearly; any other value leaves the ends at 0. Always returns True.
    ''' </summary>
    Public Function CubicSpline(ByRef DataArray(,) As Object, ByRef Coefficients() As Single, ByVal IEnd As Integer) As Boolean
        '+ Fits a cubic spline to a set of data points. Returns the coefficients in the objects Coefficients array.
        '+ Based on algorithm presented in Numerical Recipes in C. second edition. 
        Dim sngReturn As Single
        Dim SumArray(,) As Single

        Dim One1 As Single
        Dim One2 As Single
        Dim intCounter As Integer = 0
        Dim intNumDataPoints As Integer = 0
        Dim intCounter1 As Integer
        Dim SumA21 As Single = 0
        Dim SumA22 As Single = 0
        Dim SumA31 As Single = 0
        Dim SumA32 As Single = 0
        Dim SumA41 As Single = 0
        Dim SumA42 As Single = 0
        Dim SumA51 As Single = 0
        Dim SumA52 As Single = 0
        Dim intLastPosition As Integer = 0
        Dim blnReturn As Boolean = True
        Dim DataX() As Single
        Dim DataY() As Single
        Dim r() As Single
        Dim s As Single
        Dim t As Single
        Dim u As Single
        Dim X As Single
        Dim Y As Single
        Dim Sum13 As Single
        Dim SumA15 As Single

        If UBound(DataArray, 2) > 2 Then
            ' intLastPosition is the zero-based index of the last point; the equations occupy rows
            ' 0 to SumA21 = intLastPosition - 2, one row per interior point.
            intLastPosition = UBound(DataArray, 2) - 1
            ReDim DataX(intLastPosition)
            ReDim DataY(intLastPosition)
            ReDim SumArray(intLastPosition, 4)
            ReDim r(intLastPosition)

            '+ Fill the x and y arrays
            For intCounter = 1 To intLastPosition + 1
                DataX(intCounter - 1) = DataArray(0, intCounter)
                DataY(intCounter - 1) = DataArray(1, intCounter)
            Next intCounter
            SumA21 = intLastPosition - 2
            SumA31 = intLastPosition - 1

            '+ Set up initial second deriviative for the first two data points
            One1 = DataX(1) - DataX(0)
            SumA41 = ((DataY(1) - DataY(0)) / (One1)) * 6

            '+ Do the forward sweep
            For intCounter = 0 To SumA21
                One2 = DataX(intCounter + 2) - DataX(intCounter + 1)
                SumA52 = DataY(intCounter + 2) - DataY(intCounter + 1)
                SumA52 = (SumA52 / One2) * 6
                SumArray(intCounter, 0) = One1
                SumArray(intCounter, 1) = 2 * (One1 + One2)
                SumArray(intCounter, 2) = One2
                SumArray(intCounter, 3) = SumA52 - SumA41
                One1 = One2
                SumA41 = SumA52
            Next intCounter

            '+ Fill in the special case values
            Select Case IEnd
                Case 1
                    '+ Natural cubic spline, Second derivatives are zero.
                Case 2
                    ' Adding the end interval widths to the first and last diagonals folds the
                    ' conditions r(0) = r(1) and r(end) = r(end-1) into the system.
                    SumArray(0, 1) = SumArray(0, 1) + DataX(1) - DataX(0)
                    SumArray(CInt(SumA21), 1) = SumArray(CInt(SumA21), 1) + DataX(intLastPosition) - DataX(CInt(SumA31))
                Case 3
                    One1 = DataX(1) - DataX(0)
                    One2 = DataX(2) - DataX(1)
                    ' The end unknowns are eliminated through linear extrapolation. One1, One2,
                    ' SumA51 and SumA52 keep the end widths for the end values computed after the
                    ' solve.
                    SumArray(0, 1) = (One1 + One2) * (One1 + 2 * One2) / One2
                    SumArray(0, 2) = (One2 * One2 - One1 * One1) / One2
                    SumA51 = DataX(CInt(SumA31)) - DataX(CInt(SumA21))
                    SumA52 = DataX(intLastPosition) - DataX(CInt(SumA31))
                    SumArray(CInt(SumA21), 0) = (One2 * One2 - SumA52 * SumA52) / SumA51
                    SumArray(CInt(SumA21), 1) = (SumA52 + SumA51) * (SumA52 + 2 * SumA51) / SumA51
            End Select

            '+ Diagonalize the tridiagonal equations
            For intCounter = 1 To SumA21
                SumArray(intCounter, 1) = SumArray(intCounter, 1) - SumArray(intCounter, 0) / SumArray(intCounter - 1, 1) * SumArray(intCounter - 1, 2)
                SumArray(intCounter, 3) = SumArray(intCounter, 3) - SumArray(intCounter, 0) / SumArray(intCounter - 1, 1) * SumArray(intCounter - 1, 3)
            Next intCounter
            SumArray(CInt(SumA21), 3) = SumArray(CInt(SumA21), 3) / SumArray(CInt(SumA21), 1)
            For intCounter = 1 To SumA21
                intCounter1 = CInt(SumA21 - intCounter)
                SumArray(intCounter1, 3) = (SumArray(intCounter1, 3) - SumArray(intCounter1, 2) * SumArray(intCounter1 + 1, 3)) / SumArray(intCounter1, 1)
            Next intCounter

            '+ Calculate the solution
            For intCounter = 0 To CInt(SumA21)
                ' Interior results move up one index because r(0) is the first end point; in the
                ' three-point example the single row 6*r1 = 6 gives r1 = 1.
                r(intCounter + 1) = SumArray(intCounter, 3)
            Next intCounter
            Select Case IEnd
                Case 1
                    r(0) = 0
                    r(intLastPosition) = 0
                Case 2
                    r(0) = r(1)
                    r(intLastPosition) = r(intLastPosition - 1)
                Case 3
                    r(0) = ((One1 + One2) * r(1) - One1 * r(2)) / One2
                    r(intLastPosition) = ((SumA51 + SumA52) * r(CInt(SumA31)) - SumA52 * r(CInt(SumA21))) / SumA51
            End Select

            '+ Save spline coefficients into coefficients array
            For intCounter = 0 To intLastPosition
                Coefficients(intCounter) = r(intCounter)
            Next intCounter

            '+ put x and y calculations into data array
            For intCounter = 1 To UBound(mod_Global.garrAnalysisData, 2) - 1
                s = DataArray(0, intCounter + 1) - DataArray(0, intCounter) '(Delta p = alpha-)
                t = DataArray(1, intCounter) 'y(lower point)
                u = DataArray(1, intCounter + 1) 'y(upper point)
                Y = Coefficients(intCounter) 'second derivative (upper point)
                X = Coefficients(intCounter - 1) 'second derivative (lower point)
                One1 = (Y - X) / (6 * s)
                One2 = X / 2
                Sum13 = (u - t) / s - (2 * s * X + s * Y) / 6
                SumA15 = t
                DataArray(2, intCounter) = One1 * s ^ 3 + One2 * s ^ 2 + Sum13 * s + SumA15
            Next intCounter
        End If
        Return blnReturn
    End Function

End Module
