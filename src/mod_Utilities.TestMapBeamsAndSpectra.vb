Imports NationalInstruments.DAQmx


Partial Module mod_Utilities

    Function DurationofTest() As Integer
        'code
        On Error GoTo ErrorHandler

        Dim intNumberOfIndents As Integer
        Dim intCount As Integer
        Dim singTimeOnSurface As Single = 0
        Dim intNumberOfLines As Integer = 0


        'estimate the actual time required for the entire test. This includes time to converge on
        'the surface, acquire each cycle and number of lines. so many variables!
        'the actual test duration is updated at the end once it is nnown for certain how many seconds
        'the test takes to accomplish

        'get total number of indents on a fine map
        intNumberOfIndents = UBound(garrLayout, 2) 'assume the fine map is in memory!

        'check if there are a preset number of minutes or seconds for acquisition
        singTimeOnSurface = 0
        If IsNumeric(Test.AcquisitionPreLoadTime) Then
            ' The hours, minutes and seconds of the pre-load time are summed into seconds: 1:02:03
            ' gives 3723.
            singTimeOnSurface = singTimeOnSurface _
                              + DateAndTime.Hour(TimeValue(Test.AcquisitionPreLoadTime)) * 60 * 60 _
                              + DateAndTime.Minute(TimeValue(Test.AcquisitionPreLoadTime)) * 60 _
                              + DateAndTime.Second(TimeValue(Test.AcquisitionPreLoadTime))
        End If


        'now work out how long the acquisition will be at minimum and maximum
        If Not Test.AcquisitionHoldAtMaximum = 0 Then
            singTimeOnSurface = singTimeOnSurface + Test.AcquisitionHoldAtMaximum
        End If

        'deal with an indenter configuration that was not 'tuned' for the run. In other words the times to zero
        'and approach are left at zero. If that's the case, set then to something meaningful...30 sec default
        If Setup.InstrumentHardwareFitted Then
            ' This applies only with hardware fitted. When all three tuning times are zero, they
            ' are set to 30 s for later calls, but this estimate adds none of them. When any of
            ' them is non-zero, all three are added.
            If State.TimeToZeroDepth = 0 And State.TimeToZeroForce = 0 And State.TimeToApproachSurface = 0 Then
                State.TimeToApproachSurface = 30
                State.TimeToZeroDepth = 30
                State.TimeToZeroForce = 30

            Else
                singTimeOnSurface = singTimeOnSurface + State.TimeToZeroDepth + State.TimeToZeroForce + State.TimeToApproachSurface
            End If
        End If

        'estimates approximate time between waveforms.
        'increments
        singTimeOnSurface = singTimeOnSurface + State.TimeToCaptureAForce * Test.AcquisitionNumberOfIncrements

        'decrements
        If Test.AcquisitionUnloadOnIncrements Then
            ' Unloading on every increment repeats the decrements once per increment. For example,
            ' 10 increments, 5 decrements and 2 s per force give 20 + 100 = 120 s; otherwise the
            ' total is 20 + 10 = 30 s.
            singTimeOnSurface = singTimeOnSurface + State.TimeToCaptureAForce * Test.AcquisitionNumberOfDecrements * Test.AcquisitionNumberOfIncrements
        Else
            singTimeOnSurface = singTimeOnSurface + State.TimeToCaptureAForce * Test.AcquisitionNumberOfDecrements
        End If

        If Not Test.AcquisitionHoldAtMinimum = 0 Then
            singTimeOnSurface = singTimeOnSurface + Test.AcquisitionHoldAtMinimum
        End If

        'work out how long it will For an indent cycle
        'how many seconds based upon the referece surface and time on surface and time to converge on
        'a surface
        If intNumberOfLines > 1 Then
            singTimeOnSurface = singTimeOnSurface + 7
        End If

        ' The indent count is the upper bound of garrLayout, because index 0 holds the column
        ' titles; a layout with titles only gives 0. Assigning the Single product to Integer
        ' rounds to the nearest whole second, halves to even. A product beyond the Integer range
        ' goes to the handler.
        DurationofTest = singTimeOnSurface * intNumberOfIndents

        Exit Function
' Errors such as garrLayout never being dimensioned or an unparsable pre-load time end here, and
' the function returns 0.
ErrorHandler:
        Exit Function
    End Function

    ''' <summary>
    ''' This blends linearly from InitialValue at depth 0 to TargetValue at DepthRange. Beyond
    ''' DepthRange it returns TargetValue, and below 0 it returns InitialValue. For example, range
    ''' 100, reading 25, initial 10 and target 2 give 0.75 × 8 + 2 = 8.
    ''' </summary>
    Function DepthWeightedValue(ByVal DepthReading As Single, ByVal DepthRange As Single, ByVal InitialValue As Single, ByVal TargetValue As Single) As Single
        Dim Depth_difference As Single = 0
        DepthWeightedValue = 0

        Select Case DepthReading
            Case Is > DepthRange
                DepthWeightedValue = TargetValue


            Case 0 To DepthRange
                If TargetValue = InitialValue Then
                    DepthWeightedValue = InitialValue
                Else
                    Depth_difference = (DepthRange - DepthReading) / DepthRange
                    DepthWeightedValue = Depth_difference * (InitialValue - TargetValue) + TargetValue
                End If

            Case Is < 0
                DepthWeightedValue = InitialValue
        End Select

    End Function

    ''' <summary>
    ''' Rebuilds garrLayout. The first index is the field (number, X, Y, Z, control value, spare)
    ''' and the second is the point; point index 0 holds the titles. "Line" and "Area" generate and
    ''' save a grid, "Map" loads from a file, and any other method leaves garrLayout as it is.
    ''' </summary>
    Sub InitialiseMap(ByRef IndentMethod As String _
                          , ByRef IndentDirection As String _
                          , ByRef IndentsPerLine As Single _
                          , ByRef IndentInterval As Single _
                          , ByRef IndentMaximum As Single _
                          , ByRef IndentDelta As Single _
                          , ByRef IndentMapFile As String)

        Dim intCountLine As Integer = 0
        Dim intStartLineNo As Integer = 0
        Dim intCount As Integer

        'if an array map or line map is involved, delete the existing layout and re-initialise to zero
        'if there is a line or a map then initialise the memory buffers
        If IndentMethod = "Line" Or IndentMethod = "Area" Then
            If IndentsPerLine > 0 Then

                'redimension for the number of lines intended and the number of data points in that maps will always be the
                'square of the number of points in a line square/ NOTE there is also a ROW #0 for point identification and column
                'zero for column headings
                If IndentMethod = "Area" Then
                    ReDim garrLayout(0 To 5, 0 To IndentsPerLine ^ 2)
                Else
                    ReDim garrLayout(0 To 5, 0 To IndentsPerLine)

                End If
                'set up column titles

                garrLayout(0, 0) = "MD;No"
                garrLayout(1, 0) = "X"
                garrLayout(2, 0) = "Y"
                garrLayout(3, 0) = "Z"
                garrLayout(4, 0) = Test.AcquisitionControlMethod
                garrLayout(5, 0) = "-"

                intStartLineNo = 0

                For intCount = 1 To IndentsPerLine ^ 2


                    'initialise the point numbers for the BFP Cell it could be nice to start at some point perhaps, but can do that manually once the file goes!
                    'for the time being the entire subsurface map starts from 0 with the first point being 1...always!
                    garrLayout(0, intCount) = CStr(intCount - 1)

                    Select Case IndentDirection
                        Case "Right"
                            garrLayout(1, intCount) = (intCount - intStartLineNo - 1) * (IndentInterval)
                            garrLayout(2, intCount) = ((intStartLineNo) / IndentsPerLine _
                                                       ) * IndentInterval

                        Case "Left"
                            garrLayout(1, intCount) = (intCount - intStartLineNo - 1) * (IndentInterval) * -1
                            garrLayout(2, intCount) = ((intStartLineNo) / IndentsPerLine _
                                                       ) * IndentInterval

                        Case "Back"
                            garrLayout(2, intCount) = (intCount - intStartLineNo - 1) * (IndentInterval)
                            garrLayout(1, intCount) = ((intStartLineNo) / IndentsPerLine _
                                                       ) * IndentInterval

                        Case "Forward"
                            garrLayout(2, intCount) = (intCount - intStartLineNo - 1) * (IndentInterval) * -1
                            garrLayout(1, intCount) = ((intStartLineNo) / IndentsPerLine _
                                                       ) * IndentInterval

                    End Select


                    'deal with the line cases
                    If intCount = intStartLineNo + IndentsPerLine Then
                        ' This runs after the coordinates are written, so the last point of a line
                        ' still uses that line's start. The next point begins a new line.
                        intStartLineNo = intStartLineNo + IndentsPerLine
                    End If

                    'set the simulated z values to 0 for the time being
                    garrLayout(3, intCount) = 0 'z
                    ' Column 4 is then set to the ramp IndentMaximum + IndentDelta × (n − 1).
                    ' Maximum 100 and delta 5 give 110 at point 3; a delta of 0 gives every point
                    ' the same value.
                    garrLayout(4, intCount) = 0
                    garrLayout(5, intCount) = 0

                    'deal with the load ramp case if it's on
                    garrLayout(4, intCount) = IndentMaximum + IndentDelta * (intCount - 1)

                    If IndentMethod = "Line" And intCount = IndentsPerLine Then
                        Exit For
                    End If

                Next


            Else
                'set default layout
                ReDim garrLayout(0 To 5, 0 To 1)

                ' With no points per line, a single point at the origin is stored and the title
                ' entries at index 0 stay empty.
                garrLayout(0, 1) = "0"
                garrLayout(1, 1) = 0
                garrLayout(2, 1) = 0
                garrLayout(3, 1) = 0
                garrLayout(4, 1) = 0
                garrLayout(5, 1) = 0


            End If


            'save file automatically
            Test.PositionMapFile = My.Application.Info.DirectoryPath & "\Ibis.map"
            ' The generated map is always written to Ibis.map in the application folder, replacing
            ' any earlier one, and PositionMapFile now points to it.
            SaveArray2ToFile(garrLayout, Test.PositionMapFile, False)

        End If

        'read a layout from a file of coordinates specified by the user
        If IndentMethod = "Map" Then

            'set default layout
            ReDim garrLayout(0 To 5, 0 To 0)

            'do we load in the mapfile if there is one, if not, leave it well alone...???
            If Not IndentMapFile = "" Then

                ReadArray2FromFile(garrLayout, IndentMapFile, False)

                ' A file that yields no points gets the standard titles. Otherwise the titles are
                ' left as read.
                If UBound(garrLayout, 2) = 0 Then
                    garrLayout(0, 0) = "MD;No"
                    garrLayout(1, 0) = "X"
                    garrLayout(2, 0) = "Y"
                    garrLayout(3, 0) = "Z"
                    garrLayout(4, 0) = Test.AcquisitionControlMethod
                    garrLayout(5, 0) = "-"
                End If
            Else
                ' With no file, the layout holds only titles, so its upper bound is 0 and
                ' DurationofTest counts no indents.
                garrLayout(0, 0) = "MD;No"
                garrLayout(1, 0) = "X"
                garrLayout(2, 0) = "Y"
                garrLayout(3, 0) = "Z"
                garrLayout(4, 0) = Test.AcquisitionControlMethod
                garrLayout(5, 0) = "-"

            End If


        End If

    End Sub

    ''' <summary>
    ''' End deflection of a cantilever is δ = P·L³ / (3·E·I). I = W·T³/12 for Square and Rectangle
    ''' and π·W⁴/4 for Circle, so W serves as the radius there; an unknown cross-section uses I = 1.
    ''' For example, W = 2, T = 1, P = 1, L = 10 and E = 1000 give I = 0.1667 and δ = 2.
    ''' </summary>
    Function BeamDeflection(ByRef Load As Single, ByRef CrossSection As String, ByRef Length As Single, ByRef Thickness As Single, ByRef Width As Single, ByRef Modulus As Single, ByRef PoissonsRatio As Single) As Single

        'returns the beam deflection
        Dim singI As Single = 0

        'calculate moment of inertia
        Select Case CrossSection
            Case "Square"
                singI = Width * ((Thickness) ^ 3) / 12
            Case "Rectangle"
                singI = Width * ((Thickness) ^ 3) / 12
            Case "Circle"
                singI = Math.PI * ((Width) ^ 4) / 4
            Case Else
                singI = 1
        End Select

        BeamDeflection = (Load * ((Length) ^ 3)) / (3 * Modulus * singI)

    End Function


    ''' <summary>
    ''' The inverse of BeamDeflection: F = δ·3·E·I / L³ with the same I. The example above turns δ =
    ''' 2 back into 1. A zero Length gives Infinity.
    ''' </summary>
    Function BeamForce(ByRef Deflection As Single, ByRef CrossSection As String, ByRef Length As Single, ByRef Thickness As Single, ByRef Width As Single, ByRef Modulus As Single, _
    ByRef PoissonsRatio As Single) As Single

        'returns the beam force
        Dim singI As Single = 0

        'calculate moment of inertia
        Select Case CrossSection
            Case "Square"
                singI = Width * ((Thickness) ^ 3) / 12
            Case "Rectangle"
                singI = Width * ((Thickness) ^ 3) / 12
            Case "Circle"
                singI = Math.PI * ((Width) ^ 4) / 4
            Case Else
                singI = 1
        End Select

        BeamForce = Deflection / ((Length) ^ 3 / (3 * Modulus * singI))

    End Function

    ''' <summary>
    ''' For 12 bits, −100 gives 3996, 0 gives 4095 and 100 gives −3995. For 16 bits, −1 gives 32767,
    ''' 0 gives −32768 and 32767 gives −1, so every result fits in a Short. Any other bit count
    ''' returns 0.
    ''' </summary>
    Function ConvertShortToVBUnsigned(ByRef DataInt As Short, ByRef NumberOfBits As Short) As Short
        Dim intCount As Short
        ConvertShortToVBUnsigned = 0

        Select Case NumberOfBits
            Case 12

                If System.Math.Sign(DataInt) = -1 Then
                    ConvertShortToVBUnsigned = DataInt + 4096
                ElseIf DataInt = 0 Then
                    ConvertShortToVBUnsigned = 4095
                Else
                    ConvertShortToVBUnsigned = DataInt - 4095
                End If

            Case 16

                If System.Math.Sign(DataInt) = -1 Then
                    ConvertShortToVBUnsigned = DataInt + 32768

                Else
                    ConvertShortToVBUnsigned = DataInt - 32768

                End If

        End Select

    End Function

    ''' <summary>
    ''' The 16-bit case differs from ConvertShortToVBUnsigned for non-negative input, which
    ''' subtracts 32767: 0 gives −32767 and 32767 gives 0. Any other bit count returns 0.
    ''' </summary>
    Function ConvertUnsignedToInteger(ByRef DataInt As Short, ByRef NumberOfBits As Short) As Short
        Dim intCount As Short
        ConvertUnsignedToInteger = 0

        Select Case NumberOfBits
            Case 12

                If System.Math.Sign(DataInt) = -1 Then
                    ConvertUnsignedToInteger = DataInt + 4096
                ElseIf DataInt = 0 Then
                    ConvertUnsignedToInteger = 4095
                Else
                    ConvertUnsignedToInteger = DataInt - 4095
                End If

            Case 16

                If System.Math.Sign(DataInt) = -1 Then
                    ConvertUnsignedToInteger = DataInt + 32768

                Else
                    ConvertUnsignedToInteger = DataInt - 32767

                End If

        End Select

    End Function

    ''' <summary>
    ''' Negative input has 65535 added: −1 gives 65534 and −32768 gives 32767. The sum is formed as
    ''' Integer, so it cannot overflow a Short.
    ''' </summary>
    Function ConvertIntegerToSingle(ByRef DataInt As Short) As Single
        Const intGainCode As Integer = 1

        ConvertIntegerToSingle = 0

        If System.Math.Sign(DataInt) = -1 Then
            ConvertIntegerToSingle = DataInt + 65535
        Else
            ConvertIntegerToSingle = DataInt
        End If


    End Function


    '##############################################################################################################################################################
    Sub InverseFourier(ByRef ArrayName(,) As Object, ByRef SourceSeries As Integer, ByRef ResultSeries As Integer)
        'calculates the Inverse discrete fourier transform of the siganel residing in flatdata() 2D
        'This means Applying the Inverse Fourier Transform to P(w)->p(n) or H(w)->h(n)
        'basis e-[i2pi k n/N]
        'P(n) can be then re-calculated (or estimated as) Sum( Integer(p(n) exp ( [i2pi k n/N]))) <- ordinary 1d integral (not really sinc a discrete function)
        'ie for n>=2, o(n) =Sum(Integer(i(w) , 2pi*w*n/N.d(w) ) ) where i(w) is either P(w) or h(w) I(w)
        'http://en.wikipedia.org/wiki/Discrete_Fourier_transform#Inverse_transform
        'The factor of 1/n is required (have an n/2-1 cycles in the frequency spectrum. Get it back again by 1/(n/2 -1) of the sum( Integer(..))

        'Dimensions --------------------------------------------------------------------
        Dim singPreal As Single
        Dim singPImaginary As Single
        Dim singCosinethetak As Single
        Dim singSinethetak As Single
        Dim singPrealn As Single
        Dim singPImaginaryn As Single
        Dim intFourierNoOfElements As Integer
        Dim intCount As Integer
        Dim singSummationReal As Single
        Dim singSummationImaginary As Single
        Dim intCountFreq As Integer



        ' N is the upper bound of the second dimension. Rows 1 to N hold the coefficients and row
        ' 0 is not used.
        intFourierNoOfElements = UBound(ArrayName, 2)

        For intCount = 1 To intFourierNoOfElements
            singSummationReal = 0 'Set to zero to start with
            singSummationImaginary = 0

            For intCountFreq = 0 To intFourierNoOfElements - 1
                'theta(k) = 2*pi*k/N where k is the frequency index number eg.  k = 1 for 1st cycle,k = 2 for 2nd cycle n is domain ordinate intCount (1-1024)
                'source data for ifft function

                'P(n)
                singPrealn = ArrayName(1 + (3 * SourceSeries), intCountFreq + 1)
                singPImaginaryn = ArrayName(2 + (3 * SourceSeries), intCountFreq + 1)

                'In case its H(n), H(m) then the to radian values are identical!!!
                'P(n+1)
                singCosinethetak = Math.Cos(2 * Math.PI * intCountFreq * (intCount - 1) / intFourierNoOfElements)
                ' The angle for output row n and coefficient k is 2πk(n − 1)/N, with k counted
                ' from 0. The sums are stored without a 1/N factor; the coefficients from FFT are
                ' already divided by N.
                singSinethetak = Math.Sin(2 * Math.PI * intCountFreq * (intCount - 1) / intFourierNoOfElements)
                'inverse fourier

                'P(n).e-i(2.PI.k.n/N) : in Cartesian complex basis (can convert to polar representation of f6F should one want to later)
                'recover CIRCULAR FREQUENCY frequency for 1 period
                'space out  evenly from (0, 2(pi)) over N data points (pi even!)around a circle at the origin 0,0 gives you the
                'ditribution of the frequency within THAT period (as well as the magnitude ( e ^ i 2 pi .6F/N = (1,2pi.4F/N))    this  is a graph of iFT against an adjacent iFT


                ComplexMultiply(singPrealn, singPImaginaryn, singCosinethetak, singSinethetak, singPreal, singPImaginary)

                'now add them up for the current iFT
                singSummationReal = singSummationReal + singPreal
                singSummationImaginary = singSummationImaginary + singPImaginary
            Next

            'In this way, a set of magnitudes which represent the signals magnitude at N/2 frequencies in the frequency domain
            ArrayName(0 + (3 * ResultSeries), intCount) = ArrayName(0 + (3 * SourceSeries), intCount)
            ' The result is written into row n while later passes still read every source row, so
            ' ResultSeries must differ from SourceSeries. Each series takes three columns starting
            ' at 3 × series: position, real part, imaginary part.
            ArrayName(1 + (3 * ResultSeries), intCount) = singSummationReal
            ArrayName(2 + (3 * ResultSeries), intCount) = singSummationImaginary


        Next


    End Sub
    '  ##############################################################################################################################################################
    '****************************************************************************
    Sub FFT(ByRef ArrayName(,) As Object, ByRef RawSeriesIndex As Integer, ByRef VariablePosition As Integer, ByRef ResultIndex As Integer, ByRef OptionSaveCoefficients As Boolean)

        'applies a fast fourier transform to the time domain data represented by RawSeries to produce Fourier coeficient values in
        'in P(w) series greated for the purpose residing in flatdata() 2D


        'Application of Inverse Descrete Fourier Transform Theory and Expression
        'dimensions
        Dim singNoOfElements As Single = UBound(ArrayName, 2)   'number of elements
        ' Row 0 is not part of the transform. N is the upper bound, so the data rows are 1 to N.
        Dim intPhaseCount As Integer
        Dim singSum(1, singNoOfElements) As Single            'collector for the summation of all real and imaginary terms
        Dim singOutReal As Single
        Dim singOutImag As Single
        Dim intCount As Integer
        Dim singFinalReal As Single
        Dim singFinalImag As Single
        Dim singVDomainInterval As Single
        Dim singOmegaconst As Single
        Dim singOmega As Single

        'check for adequate data
        If Not singNoOfElements >= 2 Then
            ' With a single row, Δx would divide by N − 1 = 0.
            Exit Sub
        End If

        'check for bad bad data (concerning to attempt to transform a blank column!)
        If IsNothing(ArrayName(0, singNoOfElements)) = True Or IsNothing(ArrayName(0, singNoOfElements - 1)) = True Then
            ' An empty position in either of the last two rows is taken as a blank column, and the
            ' result columns are left as they were.
            Exit Sub
        End If



        'calculate the V Domain Interval given Hz  = (Vlast-Vfirst)/N-1 Vfirst is usually zero
        singVDomainInterval = (ArrayName(0, singNoOfElements) - ArrayName(0, 1)) / (singNoOfElements - 1) 'last element depth - first element depth "512"
        singOmegaconst = (2 * Math.PI / ((ArrayName(0, singNoOfElements) - ArrayName(0, 1)) / (singNoOfElements - 1)))
        For intCount = 1 To singNoOfElements
            'what is the current angular velocity ? Cos(6.28*n.pi radians)/N
            'angular velocity w = 2Pi x ( v/vlast-vfirst) for n/2 frequencies
            singOmega = (intCount - 1) * (singOmegaconst / singNoOfElements) / (2 * Math.PI)
            ' The frequency for row n is (n − 1) / (N × Δx), where Δx = (last − first position in
            ' column 0) / (N − 1). For example, N = 4 with positions 0 to 3 gives Δx = 1 and
            ' frequencies 0, 0.25, 0.5 and 0.75. This column is written during the summation, so
            ' ResultIndex must not be the source column.
            ArrayName(ResultIndex, intCount) = ((intCount - 1) * (singOmegaconst / (singNoOfElements)) / (2 * Math.PI))

            'for each of the n frequencies ie 1 to n/2 + 1
            'If i(w) = P(w) then n/2 freqeuncies up to nyquist limit
            'If i(w) = H(w) then n/2 freqeuncies up to nyquist limit

            For intPhaseCount = 1 To singNoOfElements
                'generate the real and imaginary terms for the phase part of the sequence
                'R(w) = exp(-i w(count)2pi/v)
                'R(w) = euler polar formulation = cos(-wt) + isin(-wt)
                singOutReal = ArrayName(RawSeriesIndex + VariablePosition, intPhaseCount) * (Math.Cos((2 * (Math.PI) * ((intCount - 1) * (intPhaseCount - 1)) / singNoOfElements)))
                ' This is a direct sum over all N samples for each of N frequencies, so the cost
                ' grows as N². The source is column RawSeriesIndex + VariablePosition, rows 1 to
                ' N.
                singSum(0, intCount) = singSum(0, intCount) + singOutReal
                singOutImag = -1 * ArrayName(RawSeriesIndex + VariablePosition, intPhaseCount) * (Math.Sin(2 * (Math.PI) * ((intCount - 1) * (intPhaseCount - 1)) / singNoOfElements))
                singSum(1, intCount) = singSum(1, intCount) + singOutImag
            Next
        Next

        For intCount = 1 To singNoOfElements
            'what is the current angular velocity ? Cos(6.28*n.pi radians)/N
            singFinalReal = singSum(0, intCount) / singNoOfElements
            singFinalImag = singSum(1, intCount) / singNoOfElements
            ' Only the magnitude of the N-scaled coefficient goes to ResultIndex +
            ' VariablePosition. The real and imaginary parts are kept only when
            ' OptionSaveCoefficients is set: columns 27/28 for VariablePosition 1, 29/30 for 2,
            ' and nowhere for other positions.
            ArrayName(ResultIndex + VariablePosition, intCount) = Magnitude(singFinalReal, singFinalImag)

            If OptionSaveCoefficients Then
                If VariablePosition = 1 Then
                    ArrayName(27, intCount) = singSum(0, intCount) / singNoOfElements
                    ArrayName(28, intCount) = singSum(1, intCount) / singNoOfElements
                End If
                If VariablePosition = 2 Then
                    ArrayName(29, intCount) = singSum(0, intCount) / singNoOfElements
                    ArrayName(30, intCount) = singSum(1, intCount) / singNoOfElements
                End If
            End If
        Next


    End Sub

    '*************************************************************************

    Sub CalculateSpectra(ByRef Arrayname(,) As Object, ByRef PSeries As Integer, ByRef HSeries As Integer)

        Dim singPReal As Single
        Dim singPImag As Single
        Dim singHReal As Single
        Dim singHImag As Single
        Dim singPCrossProduct As Single
        Dim singHCrossProduct As Single
        Dim singHCoherence As Single
        Dim singPCoherence As Single
        Dim intCount As Integer
        Dim intNumberOFdataPoints As Integer

        intNumberOFdataPoints = UBound(Arrayname, 2)

        If Not intNumberOFdataPoints >= 2 Then
            Exit Sub
        End If

        For intCount = 1 To intNumberOFdataPoints

            'add some code to generate summary statistics for the FFT and recale the graphs for best visual effect
            'in the workGraph area of the display CHARTS area of tab object for FFT e.a. max, min and rms of FFT
            'data is in column0 MaxVDis, MinVDis, MaxPDis, MinPDis, MaxHDis MinHDis, MaxVForce, MaxVForce, MaxHForc, MinHForce
            'starting at row 16 to 20

            'the original signal  FROM P(w) + iF(w)
            singPReal = Arrayname(PSeries, intCount)
            singPImag = Arrayname(PSeries + 1, intCount)

            'the response of the transfer function H(w) + iH(w)
            singHReal = Arrayname(HSeries, intCount)
            singHImag = Arrayname(HSeries + 1, intCount)

            'the cross correlation function to be found based upon the complex conjugates of the spectra
            'calculate the cross product to get a part of the Power spectrum should it be desired(this
            'is magintude squared of the P(w) and H(w) series  |Re(w)|^2 = Real^ 2 + (imag)^2
            singPCoherence = (singPReal ^ 2 + singPImag ^ 2)
            singHCoherence = (singHReal ^ 2 + singHImag ^ 2)


            'the cross product R.H *(-i also added conjugate)
            singPCrossProduct = singPReal * singHReal + singPImag * singHImag
            singHCrossProduct = singPImag * singHReal - singPReal * singHImag


            ' Results replace the inputs in place. The P columns become |P|² and |H|², and the H
            ' columns become the real and imaginary parts of P·conj(H). For example, P = 1 + 2i
            ' and H = 3 + i give 5, 10, 5 and 5. A second call would work on these spectra, not on
            ' the coefficients.
            Arrayname(PSeries, intCount) = singPCoherence
            Arrayname(PSeries + 1, intCount) = singHCoherence
            Arrayname(HSeries, intCount) = singPCrossProduct
            Arrayname(HSeries + 1, intCount) = singHCrossProduct

        Next

    End Sub

    '******************************************************************

    Sub TransferFunction(ByRef ArrayName(,) As Object, ByRef PSeries As Integer, ByRef HSeries As Integer, ByRef ResultSeries As Integer)

        Dim singPReal As Single
        Dim singPImag As Single
        Dim singHReal As Single
        Dim singHImag As Single
        Dim singCoherence As Single
        Dim singRealH_On_PCoherence As Single
        Dim singImagH_On_PCoherence As Single
        Dim intCount As Integer
        Dim intNumberOFdataPoints As Integer


        intNumberOFdataPoints = UBound(ArrayName, 2)

        If Not intNumberOFdataPoints >= 2 Then
            Exit Sub
        End If

        For intCount = 1 To intNumberOFdataPoints

            'get P(w) and H(w) then l to estimate the the power stressed on the indenter as determined by this transfer function
            singPReal = ArrayName(PSeries, intCount)
            singPImag = ArrayName(PSeries + 1, intCount)
            singHReal = ArrayName(HSeries, intCount)
            singHImag = ArrayName(HSeries + 1, intCount)

            'calculate the coherence function: the measure of the height of peak frequencies in the phase-relationship This gives the coherence function
            'being a measure of the confidence of the transfer function, as well as 2-D response profile for the system poles, as defined in the
            'transfer function . the This (X) the RHP*
            'This is functionof by R(w) and H(w) also the hermitian or + conjugate or angle of P(w)

            'Get H(w)/P(w)
            If Not singPReal = 0 And Not singPImag = 0 Then
                singRealH_On_PCoherence = singHReal / singPImag
                singImagH_On_PCoherence = singHImag / singPImag
                'the coherence function
                singCoherence = (singHReal ^ 2 + singHImag ^ 2) / (singPReal * singPImag)
            Else
                ' When either power spectrum (PSeries or PSeries + 1) is zero, all three values
                ' are stored as zero, so +5 becomes an empty string.
                singRealH_On_PCoherence = 0
                singImagH_On_PCoherence = 0
                singCoherence = 0
            End If

            'Transfer function
            ArrayName(ResultSeries, intCount) = ArrayName(3, intCount) 'frequency domain points = depth points
            ' Output layout: +0 and +3 hold the position copied from column 3, +1 and +2 the real
            ' and imaginary parts, +4 the magnitude, and +5 the imaginary/real ratio or an empty
            ' string. The coherence always goes to column 14, whatever ResultSeries is.
            ArrayName(ResultSeries + 1, intCount) = singRealH_On_PCoherence 'real frf
            ArrayName(ResultSeries + 2, intCount) = singImagH_On_PCoherence  'imag frf H(w) resonse funtion
            ArrayName(ResultSeries + 3, intCount) = ArrayName(ResultSeries, intCount) 'frequency domain points = depth points
            ArrayName(ResultSeries + 4, intCount) = Magnitude(singRealH_On_PCoherence, singImagH_On_PCoherence)
            If Not singRealH_On_PCoherence = 0 Then
                ArrayName(ResultSeries + 5, intCount) = singImagH_On_PCoherence / singRealH_On_PCoherence 'phase angle of resultant H(w)
            Else
                ArrayName(ResultSeries + 5, intCount) = "" 'phase angle of resultant H(w)
            End If
            'coherence function
            ArrayName(14, intCount) = singCoherence
        Next

    End Sub

    '******************************************************************************
    Sub Equalise(ByRef ArrayName As Object(,), ByRef PSeries As Integer, ByRef hSeries As Integer, ByRef ResultSeries As Integer)

        Dim singNoOfElements As Integer
        Dim intCount As Integer
        Dim singNumerImag As Single
        Dim singNumerReal As Single
        Dim singRefImag As Single
        Dim singRefReal As Single
        Dim singResultReal As Single
        Dim singResultImag As Single
        Dim singResultMagnitude As Single


        singNoOfElements = UBound(ArrayName, 2)

        If Not singNoOfElements >= 2 Then
            Exit Sub
        End If

        For intCount = 1 To singNoOfElements

            'numerator Qi(w) which is the Transfer Function series H()
            'divisor is the reference transfer function H()/R()
            singNumerReal = ArrayName(ResultSeries + 1, intCount) 'real H(w)
            singNumerImag = ArrayName(ResultSeries + 2, intCount) 'imag H(w)
            ' The reference is read at the same columns and rows. garrScanRefData must therefore
            ' use the same column layout and hold at least as many rows as ArrayName.
            singRefReal = garrScanRefData(ResultSeries + 1, intCount) 'actual Reference H/P(w)
            singRefImag = garrScanRefData(ResultSeries + 2, intCount)  'actual Reference H/P(w)


            'Get the MCEF value by dividing H/P by R(w) The Ref MCEF
            'calculate and re-calibrate to the equalised TF Qi(w) by multiplying the result using the test reference
            'transfer function.  The scalar dynamicreftransreal represents the desired response of a surface (0) to
            'when subjected to loads applied transiently and rapidly for example 2 grams.
            ComplexDivide(singNumerReal, singNumerImag, singRefReal, singRefImag, singResultReal, singResultImag, singResultMagnitude)
            ' +1 and +2 are overwritten in place, so a second call divides by the reference again.
            ArrayName(ResultSeries + 1, intCount) = singResultReal * Test.DynamicRefTransReal
            ArrayName(ResultSeries + 2, intCount) = singResultImag * Test.DynamicRefTransReal

            'the frequency data point for the equalised TF
            ArrayName(ResultSeries + 3, intCount) = ArrayName(ResultSeries, intCount)

            'the Equalised TF  Q(w)
            'Calculates the absolute value of the complex number X. Put another way the magnitude of the quanity R(w)*H(w)....
            ArrayName(ResultSeries + 4, intCount) = Magnitude(singResultReal * Test.DynamicRefTransReal, singResultImag * Test.DynamicRefTransReal)

            ' The magnitude at +4 and this ratio are those of the equalised result. A zero real
            ' part stores an empty string.
            If Not singResultReal = 0 Then
                ArrayName(ResultSeries + 5, intCount) = singResultImag / singResultReal
            Else
                ArrayName(ResultSeries + 5, intCount) = ""
            End If

        Next

    End Sub

End Module
