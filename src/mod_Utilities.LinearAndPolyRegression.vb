' Fits least-squares lines and polynomials to x–y data held in a late-bound two-dimensional Object
' array. Row 0 of that array holds x, row 1 holds y, and row 2 receives the fitted value for each
' point; points sit in columns 1 to UBound, and column 0 is never read. Each function returns its
' coefficients through Coefficients, with the constant term at index 0 except in
' Linear0Regression, returns a fit measure through r, and always returns True. The two polynomial
' fits build normal-equation matrices and solve them with MatrixInvert followed by MatrixMultiply.
' Each function computes a weight from WeightPosition and then overwrites it with 1, so every fit
' treats all points equally.
Option Explicit On
Imports System.Environment
Imports usrIndenterPosition
Imports usrProgressBar
Imports NationalInstruments.DAQmx
Imports NationalInstruments
Partial Module mod_Utilities

#Region "Regression Procedures"

    ''' <summary>
    ''' Fits y = Coefficients(1)*x + Coefficients(0) by ordinary least squares and returns the
    ''' Pearson correlation in r. The caller must size Coefficients to at least index 1 and
    ''' DataArray to at least row 2.
    ''' </summary>
    Public Function LinearRegression(ByRef DataArray(,) As Object, ByRef Coefficients() As Single, ByRef r As Single, ByRef WeightPosition As String) As Boolean
        Dim Sum As Single
        Dim SqSum As Single
        Dim XYSum As Single
        Dim YSqSum As Single
        Dim XSqSum As Single
        Dim Weight As Single
        Dim SumWeight As Single
        Dim i As Integer
        Dim n As Integer
        Dim Success As Boolean

        Sum = 0
        SqSum = 0
        YSqSum = 0
        XSqSum = 0
        XYSum = 0
        Weight = 0
        SumWeight = 0
        n = 0
        Success = True

        'check array size
        If UBound(DataArray, 2) > 1 Then

            ' At least two points (columns 1 and 2) are required. With fewer, only r is set to 0,
            ' and Coefficients and row 2 keep their incoming values.
            n = UBound(DataArray, 2)

            'perform regression
            For i = 1 To n

                'define weighting function
                If DataArray(1, i) = 0 Then
                    Weight = 1
                Else
                    Select Case WeightPosition
                        Case "Low"
                            Weight = CSng(Math.Abs(1 / DataArray(1, i)))
                        Case "High"
                            Weight = CSng(Math.Abs(DataArray(1, i)))
                        Case Else
                            Weight = 1
                    End Select
                End If
                ' This assignment replaces whatever the Select Case produced, so WeightPosition
                ' has no effect on the sums below.
                Weight = 1

                'increment sums
                Sum = Sum + Weight * DataArray(0, i)
                ' Despite their names, Sum accumulates Σx, YSqSum accumulates Σy, SqSum
                ' accumulates Σx² and XSqSum accumulates Σy², over n points.
                YSqSum = YSqSum + Weight * DataArray(1, i)
                XYSum = XYSum + Weight * DataArray(0, i) * DataArray(1, i)
                SqSum = SqSum + Weight * (DataArray(0, i)) ^ 2
                XSqSum = XSqSum + Weight * (DataArray(1, i)) ^ 2
                SumWeight = SumWeight + Weight

            Next i

            'calculate reg coeffecients
            If n * SqSum - (Sum) ^ 2 <> 0 Then
                ' The slope is (nΣxy − ΣxΣy)/(nΣx² − (Σx)²) and the intercept is (ΣyΣx² − ΣxΣxy)
                ' over the same denominator. For example, the points (1,2),(2,4),(3,6) give a
                ' denominator of 3·14 − 36 = 6, a slope of (84 − 72)/6 = 2, and an intercept of
                ' (168 − 168)/6 = 0.
                Coefficients(1) = CSng((n * XYSum - Sum * YSqSum) / (n * SqSum - (Sum) ^ 2))
                Coefficients(0) = CSng((YSqSum * SqSum - Sum * XYSum) / (n * SqSum - (Sum) ^ 2))

                'calculate correlationcoefficient
                If (n * SqSum - (Sum) ^ 2 > 0) And (n * XSqSum - (YSqSum) ^ 2 > 0) Then
                    ' r is the covariance term over the product of the x and y spread terms; the
                    ' example above gives 12/√(6·24) = 1. If every y is equal, the coefficients
                    ' are still stored, but r becomes 0 and row 2 is not written.
                    r = CSng((n * XYSum - Sum * YSqSum) / (Math.Sqrt(n * SqSum - (Sum) ^ 2) * Math.Sqrt(n * XSqSum - (YSqSum) ^ 2)))

                    'load regression result into table
                    For i = 1 To UBound(DataArray, 2)
                        DataArray(2, i) = DataArray(0, i) * Coefficients(1) + Coefficients(0)
                    Next i
                Else
                    r = 0
                End If
            Else
                r = 0
            End If
        Else
            r = 0
        End If


        Return Success

    End Function
    ''' <summary>
    ''' Fits a line forced through the origin, y = b·x, and stores the single slope b in
    ''' Coefficients(0), not Coefficients(1). On every path r is set to 0, so no correlation is
    ''' reported.
    ''' </summary>
    Public Function Linear0Regression(ByRef DataArray(,) As Object, ByRef Coefficients() As Single, ByRef r As Single, ByRef WeightPosition As String) As Boolean
        Dim Sum As Single
        Dim SqSum As Single
        Dim XYSum As Single
        Dim Weight As Single
        Dim i As Integer
        Dim n As Integer
        Dim Success As Boolean

        Weight = 0
        i = 0
        Sum = 0
        n = 0
        SqSum = 0
        XYSum = 0
        Success = True

        'check array size
        If UBound(DataArray, 2) > 1 Then

            n = UBound(DataArray, 2)

            'perform regression
            For i = 1 To n

                'define weighting function
                If DataArray(1, i) = 0 Then
                    Weight = 1
                Else
                    Select Case WeightPosition
                        Case "Low"
                            Weight = CSng(Math.Abs(1 / DataArray(1, i)))
                        Case "High"
                            Weight = CSng(Math.Abs(DataArray(1, i)))
                        Case Else
                            Weight = 1
                    End Select
                End If
                Weight = 1

                'increment sums
                XYSum = XYSum + Weight * DataArray(0, i) * DataArray(1, i)
                SqSum = SqSum + Weight * (DataArray(0, i)) ^ 2
                Sum = Sum + Weight

            Next i

            'calculate reg coeffecients
            If (SqSum) ^ 2 <> 0 Then
                ' b = Σxy/Σx². For example, the points (1,2),(2,4) give 10/5 = 2. The squared test
                ' above is zero only when SqSum is zero, which means every x is zero.
                Coefficients(0) = XYSum / SqSum

                r = 0

                'load regression result into array
                For i = 1 To UBound(DataArray, 2)
                    DataArray(2, i) = DataArray(0, i) * Coefficients(0)
                Next i

            Else
                r = 0
            End If
        Else
            r = 0
        End If

        Return Success

    End Function
    ''' <summary>
    ''' Fits a polynomial whose degree equals UBound(Coefficients), using sums centred on the means
    ''' of y and of each power of x. r returns the coefficient of determination. At least three
    ''' points (UBound of columns &gt; 2) are needed.
    ''' </summary>
    Public Function PolyRegression(ByRef DataArray(,) As Object, ByRef Coefficients() As Single, ByRef r As Single, ByRef WeightPosition As String) As Boolean

        'initialize variables
        Dim SetX() As Single
        Dim SetY() As Single
        Dim Total As Single
        Dim Count As Integer
        Dim CountX As Integer
        Dim Index As Integer
        Dim Counter As Single
        Dim n As Integer
        Dim DegFree As Single
        Dim m As Integer
        Dim SumArray(,) As Single
        Dim InvertArray(,) As Single
        Dim SumSquare(,) As Single
        Dim Average As Single
        Dim Percent As Single
        Dim MSLack As Single
        Dim SumTwo As Single
        Dim PowerArray() As Single
        Dim YPCArray() As Single
        Dim MultArray() As Single
        Dim SSTot As Single
        Dim SSLack As Single
        Dim SSReg As Single
        Dim Success As Boolean

        Percent = 0
        MSLack = 0
        DegFree = 0
        SSReg = 0
        SSLack = 0
        SSTot = 0
        Total = 0
        CountX = 0
        SumTwo = 0
        Average = 0
        Counter = 0
        Index = 0
        n = 0
        m = 0
        Count = 0
        Success = True

        'check array size
        If UBound(DataArray, 2) > 2 Then

            'define array and initialize values
            n = UBound(DataArray, 2) - 1
            ' n + 1 is the point count and m + 1 is the number of non-constant terms. For example,
            ' Coefficients(0 To 2) gives m = 1, so the fit is quadratic and solves a 2×2 system.
            m = UBound(Coefficients) - 1
            ' The point in DataArray column c is copied to index c − 1, so the zero-based loops
            ' below cover all n + 1 points.
            ReDim SetX(0 To n)
            ReDim SetY(0 To n)
            ReDim SumArray(0 To m, 0 To m)
            ReDim PowerArray(0 To m)
            ReDim YPCArray(0 To m)
            ReDim SumSquare(0 To m, 0 To m)
            ReDim MultArray(0 To m)
            ReDim InvertArray(0 To m, 0 To m)

            'assign X values to SetX()
            'assign Y values to SetY()
            For Count = 1 To n + 1
                SetX(Count - 1) = CSng(DataArray(0, Count))
                SetY(Count - 1) = CSng(DataArray(1, Count))
            Next Count

            'calculate average of powers from set of x for each power of x across all points
            For Index = 0 To m
                PowerArray(Index) = 0

                For Counter = 0 To n
                    ' PowerArray(k) ends up as the mean of x^(k+1) over all points. These means
                    ' centre the sums below and rebuild the intercept later.
                    PowerArray(Index) = PowerArray(Index) + System.Math.Pow(SetX(Counter), (Index + 1))
                Next Counter

                'division by n+1, number of points
                PowerArray(Index) = PowerArray(Index) / (n + 1)
            Next Index

            'calculate average y
            Average = 0

            For Counter = 0 To n
                Average = Average + SetY(Counter)
            Next Counter
            Average = Average / (n + 1)

            'calculates array of matrix without constant array x or numbers
            For Count = 0 To m
                'calculate Syx-bar for each exponent of x set
                SumTwo = 0

                For Index = 0 To n
                    ' YPCArray(k) is Σ(y − ȳ)(x^(k+1) − mean of x^(k+1)), the right-hand side of
                    ' the centred normal equations.
                    SumTwo = SumTwo + (SetY(Index) - Average) * (System.Math.Pow(SetX(Index), (Count + 1)) - PowerArray(Count))
                Next Index

                'assign syx-bar to array YPCArray
                YPCArray(Count) = SumTwo
                SumTwo = 0

                'calculate array of sums of matrix not dependent of numbers or exponents of x
                For CountX = Count To m
                    'CountX describes which power of x the matrix is being calculated to
                    SumTwo = 0

                    For Index = 0 To n
                        SumTwo = SumTwo + (System.Math.Pow(SetX(Index), (Count + 1)) - PowerArray(Count)) * (System.Math.Pow(SetX(Index), (CountX + 1)) - PowerArray(CountX))
                    Next Index

                    'assign sumtwo to array SumArray
                    SumArray(Count, CountX) = SumTwo
                    ' The centred cross-product matrix is symmetric, so only entries with CountX ≥
                    ' Count are computed, and each one is mirrored across the diagonal.
                    SumArray(CountX, Count) = SumTwo
                Next CountX
            Next Count

            'invert array that is not dependent of numbers
            MatrixInvert(SumArray, InvertArray)

            'multiplies inverted array by calculated matrix
            MatrixMultiply(InvertArray, YPCArray, MultArray)

            'calculate average Sx
            Total = 0

            For Index = 0 To m
                ' Total = Σ b_k · mean(x^(k+1)), using the solved slopes in MultArray. Subtracting
                ' it from ȳ gives the constant term, because a least-squares fit passes through
                ' the point of means.
                Total = Total + MultArray(Index) * PowerArray(Index)
            Next Index

            'calculate SStot
            SSTot = 0

            For Index = 0 To n
                SSTot = SSTot + System.Math.Pow((SetY(Index) - Average), 2)
            Next Index

            'calculate SSLack
            SSLack = 0

            For Index = 0 To m
                ' Despite its name, SSLack is the explained sum of squares, Σ b_k·YPCArray(k).
                ' SSReg, computed as SSTot minus it, is therefore the residual sum of squares, and
                ' r = SSLack/SSTot is R².
                SSLack = SSLack + MultArray(Index) * YPCArray(Index)
            Next Index

            'calculate SSreg
            SSReg = SSTot - SSLack
            DegFree = (n + 1) - 1

            'calculate DFLack
            CountX = CInt(CSng((DegFree - (m + 1))))

            'calculate average Lack Variance (MSLack)
            MSLack = CSng((SSLack / (m + 1)))

            'calculate average regression variance
            Percent = CSng((SSTot / DegFree))

            ' The expression m + 1 − 1 is simply m. Cases 0 to 3 handle Coefficients arrays with
            ' upper bounds 1 to 4, which means degrees 1 to 4. Any larger array matches no case
            ' and leaves both Coefficients and row 2 unchanged.
            Select Case m + 1 - 1

                'define order of polynomial
                Case 0

                    'calculate polynomial coefficients
                    Coefficients(1) = MultArray(0)
                    ' The constant is ȳ − Total. For example, the points (0,1),(1,3),(2,5) give a
                    ' slope of 2, Total = 2·1, and a constant of 3 − 2 = 1.
                    Coefficients(0) = CSng(Average - Total)

                    'check selected coefficients
                    For Count = 1 To UBound(DataArray, 2)
                        DataArray(2, Count) = Coefficients(1) * DataArray(0, Count) + Coefficients(0)
                    Next Count

                Case 1

                    'calculate polynomial coefficients
                    Coefficients(2) = MultArray(1)
                    Coefficients(1) = MultArray(0)
                    Coefficients(0) = CSng(Average - Total)

                    'check selected coefficients
                    For Count = 1 To UBound(DataArray, 2)
                        DataArray(2, Count) = Coefficients(2) * (DataArray(0, Count)) ^ 2 + Coefficients(1) * DataArray(0, Count) + Coefficients(0)
                    Next Count

                Case 2

                    'calculate polynomial coefficients
                    Coefficients(3) = MultArray(2)
                    Coefficients(2) = MultArray(1)
                    Coefficients(1) = MultArray(0)
                    Coefficients(0) = CSng(Average - Total)

                    'check selected coefficients
                    For Count = 1 To UBound(DataArray, 2)
                        DataArray(2, Count) = Coefficients(3) * (DataArray(0, Count)) ^ 3 + Coefficients(2) * (DataArray(0, Count)) ^ 2 + Coefficients(1) * DataArray(0, Count) + Coefficients(0)
                    Next Count

                Case 3

                    'calculate polynomial coefficients
                    Coefficients(4) = MultArray(3)
                    Coefficients(3) = MultArray(2)
                    Coefficients(2) = MultArray(1)
                    Coefficients(1) = MultArray(0)
                    Coefficients(0) = CSng(Average - Total)

                    'check selected coefficients
                    For Count = 1 To UBound(DataArray, 2)
                        DataArray(2, Count) = Coefficients(4) * (DataArray(0, Count)) ^ 4 + Coefficients(3) * (DataArray(0, Count)) ^ 3 + Coefficients(2) * (DataArray(0, Count)) ^ 2 + Coefficients(1) * DataArray(0, Count) + Coefficients(0)
                    Next Count

            End Select

            'r^2 value
            If SSTot <> 0 Then r = SSLack / SSTot
        Else
            ' Three or fewer columns set r to 0 and write nothing else. When the fit runs but
            ' every y is equal (SSTot = 0), the statement above leaves r as the caller passed it.
            r = 0
        End If

        Return Success

    End Function
    ''' <summary>
    ''' Fits y = Coefficients(2)·x² + Coefficients(1)·x + Coefficients(0) by solving the 3×3
    ''' least-squares normal equations built from raw, uncentred power sums. r returns the ratio of
    ''' explained to total variation.
    ''' </summary>
    Public Function Poly2Regression(ByRef DataArray(,) As Object, ByRef Coefficients() As Single, ByRef r As Single, ByRef WeightPosition As String) As Boolean
        Dim i As Integer
        Dim n As Integer
        Dim MAtrix(2, 2) As Single
        Dim XYArray(2) As Single
        Dim InvertMatrix(2, 2) As Single
        Dim CoefficientArray(2) As Single
        Dim Sum1 As Single
        Dim SumX As Single
        Dim SumY As Single
        Dim ErrorTot As Single
        Dim SumXY As Single
        Dim SumX2 As Single
        Dim SumY2 As Single
        Dim SumX2Y As Single
        Dim lowestError As Single
        Dim SumX3 As Single
        Dim SumX4 As Single
        Dim ErrorLine As Single
        Dim x As Single
        Dim y As Single
        Dim Weight As Single
        Dim Success As Boolean

        Sum1 = 0
        SumX = 0
        SumY = 0
        ErrorTot = 0
        SumXY = 0
        SumX2 = 0
        SumY2 = 0
        SumX2Y = 0
        lowestError = 0
        SumX3 = 0
        SumX4 = 0
        ErrorLine = 0
        x = 0
        y = 0
        i = 0
        n = 0
        Weight = 0
        Success = True

        'check array size
        If UBound(DataArray, 2) > 1 Then

            n = UBound(DataArray, 2)

            'perform regression
            For i = 1 To n

                'define weighting function
                If DataArray(1, i) <> 0 Then
                    Select Case WeightPosition
                        Case "Low"
                            Weight = CSng(Math.Abs(1 / DataArray(1, i)))
                        Case "High"
                            Weight = CSng(Math.Abs(DataArray(1, i)))
                        Case Else
                            Weight = 1
                    End Select
                Else
                    Weight = 1
                End If
                Weight = 1

                'increment sums
                SumX = SumX + Weight * DataArray(0, i)
                SumY = SumY + Weight * DataArray(1, i)
                SumXY = SumXY + Weight * DataArray(0, i) * DataArray(1, i)
                SumX2 = SumX2 + Weight * (DataArray(0, i)) ^ 2
                SumY2 = SumY2 + Weight * (DataArray(1, i)) ^ 2
                SumX3 = SumX3 + Weight * (DataArray(0, i)) ^ 3
                SumX2Y = SumX2Y + Weight * ((DataArray(0, i)) ^ 2) * DataArray(1, i)
                SumX4 = SumX4 + Weight * (DataArray(0, i)) ^ 4
                Sum1 = Sum1 + Weight

            Next i

            Sum1 = 1

            'define matrix and constant array
            CoefficientArray(0) = 0
            CoefficientArray(1) = 0
            CoefficientArray(2) = 0
            XYArray(0) = SumY
            XYArray(1) = SumXY
            XYArray(2) = SumX2Y
            ' Row k of the system states Σx^k·y = C0·Σx^k + C1·Σx^(k+1) + C2·Σx^(k+2) for k = 0,
            ' 1, 2. The point count n supplies the Σx^0 entry.
            MAtrix(0, 0) = n
            MAtrix(0, 1) = SumX
            MAtrix(0, 2) = SumX2
            MAtrix(1, 0) = SumX
            MAtrix(1, 1) = SumX2
            MAtrix(1, 2) = SumX3
            MAtrix(2, 0) = SumX2
            MAtrix(2, 1) = SumX3
            MAtrix(2, 2) = SumX4

            'invert matrix, multiply by constant array to equal coefficients
            MatrixInvert(MAtrix, InvertMatrix)
            ' CoefficientArray receives the product of the inverted matrix and the Σx^k·y vector,
            ' in the order constant, linear, quadratic.
            MatrixMultiply(InvertMatrix, XYArray, CoefficientArray)

            Coefficients(0) = CoefficientArray(0)
            Coefficients(1) = CoefficientArray(1)
            Coefficients(2) = CoefficientArray(2)

            'calculate total and errors
            ErrorLine = CSng(SumY / n)

            'define low error and count
            ErrorTot = 0
            lowestError = 0

            'calculate lowest error
            For i = 1 To n
                x = CSng(DataArray(0, i))
                y = CSng(DataArray(1, i))

                'ensure data is numeric
                If IsNumeric(x) And IsNumeric(y) Then
                    ' ErrorTot accumulates the squared distance of each fitted value from the
                    ' mean, and lowestError accumulates the squared distance of each observed y
                    ' from the mean. Their ratio, assigned to r below, is R². If every y is equal,
                    ' lowestError stays 0 and the Single division returns a non-finite value
                    ' instead of raising an error.
                    ErrorTot = ErrorTot + System.Math.Pow((Coefficients(2) * System.Math.Pow(x, 2) + Coefficients(1) * x + Coefficients(0) - ErrorLine), 2)

                    lowestError = lowestError + System.Math.Pow((y - ErrorLine), 2)
                End If
            Next i

            'calculate R
            r = CSng(ErrorTot / lowestError)

            'send data to array
            For i = 1 To UBound(DataArray, 2)
                ' Row 2 receives the fitted quadratic for every point, using the same coefficients
                ' that were just returned to the caller.
                DataArray(2, i) = Coefficients(2) * (DataArray(0, i)) ^ 2 + Coefficients(1) * DataArray(0, i) + Coefficients(0)
            Next i
        Else
            ' With fewer than two points, only r is set to 0, and Coefficients and row 2 keep
            ' their incoming values.
            r = 0
        End If

        Return Success

    End Function

#End Region

End Module
