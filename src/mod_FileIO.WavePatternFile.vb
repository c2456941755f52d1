' Builds one waveform pattern (random sum of sines, sine, sawtooth, square or triangle) as a
' one-row array and saves it through SaveArray2ToFile. Element 0 holds a text header naming the
' type and cycle count, and elements 1 onward hold samples. Each case sizes the array from the
' frequency arguments and fills the samples. A shared pass then scales them so the largest
' magnitude becomes 32767 before the array is written. The function returns True only when a known
' type was built and the save reported success.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Module mod_FileIO

	''' <summary>
	''' Returns False for an unrecognised WaveType without writing anything.
	''' </summary>
	Function CreateWavePatternFile(ByVal WaveType As String, ByVal MaxFrequency As Single, ByVal MinFrequency As Single, ByVal Resolution As Single, ByVal WaveFile As String) As Boolean
		
        Dim bSuccess As Boolean = False
		
        Dim fDegrees As Single
		
        ' Typed Object so slot 0 can hold the header string while the other slots hold numbers.
        Dim avTempData(0, 1) As Object
		
        Dim j As Integer
		
        Dim lCycleCount As Integer
		
        Dim dblMaxValue, dblCurValue As Single
		
        Dim i, iLineCount As Integer
		
        Dim k, lCycles, dblTriangle As Single
		
        Dim dblRand As Single
		
        Select Case WaveType
            Case "Random"
				
                ' Under Option Strict Off the Single quotient is rounded into the Integer, so
                ' MaxFrequency 100 and MinFrequency 30 give 3 cycles and 6 samples.
                lCycleCount = (MaxFrequency / MinFrequency)
                iLineCount = lCycleCount * 2
				
                ReDim avTempData(0, iLineCount)
				
                For i = 1 To UBound(avTempData, 2)
					
                    avTempData(0, i) = 0
					
                Next 
				
                avTempData(0, 0) = "WP;Random;" & lCycleCount
				
                'Initialize the random number generator
                Randomize()

                ' Each pass adds harmonic lCycles with a random phase in 0 to 2π and a random
                ' amplitude in 0 to 1, so the sum differs on every call.
                For lCycles = 1 To lCycleCount
					
                    dblRand = 2 * PI * Rnd(1)
					
                    dblTriangle = Rnd()
					
                    For i = 1 To UBound(avTempData, 2)
						
                        ' The step spreads 360 degrees over UBound−1 samples, so with 20 samples
                        ' sample 19 reaches 360 and sample 20 goes one step past it.
                        fDegrees = 360 / (UBound(avTempData, 2) - 1) * i
						
                        k = Sin(Radians(fDegrees) * lCycles + dblRand)
						
                        avTempData(0, i) = avTempData(0, i) + (dblTriangle * k)
						
                    Next 
					
                Next 
				
            Case "Sine"
				
                lCycleCount = 1
                ' One cycle at two samples per Resolution step, so MaxFrequency 100 and Resolution
                ' 1 give 200 samples.
                iLineCount = (MaxFrequency / Resolution) * 2
				
                ReDim avTempData(0, iLineCount)
				
                For i = 1 To UBound(avTempData, 2)
					
                    avTempData(0, i) = 0
					
                Next 
				
                avTempData(0, 0) = "WP;Sine;" & lCycleCount
				
                For i = 1 To UBound(avTempData, 2)
					
                    fDegrees = 360 / (UBound(avTempData, 2) - 1) * i
					
                    k = Sin(Radians(fDegrees))
					
                    avTempData(0, i) = k
					
                Next 
				
            Case "Sawtooth"
				
                lCycleCount = 1
				
                iLineCount = (MaxFrequency / Resolution) * 2
				
                ReDim avTempData(0, iLineCount)
				
                avTempData(0, 0) = "WP;Sawtooth;" & lCycleCount
				
                For i = 1 To UBound(avTempData, 2)
					
                    avTempData(0, i) = 0
					
                Next 
				
                For i = 1 To UBound(avTempData, 2)
					
                    ' The first half ramps i/UBound up to 0.5, and the second half is flat zero.
                    ' Normalisation later lifts the peak to 32767.
                    If i <= (UBound(avTempData, 2) / 2) Then
						
                        avTempData(0, i) = (i) / (UBound(avTempData, 2))
						
                    Else
						
                        avTempData(0, i) = 0
						
                    End If
					
                Next 
				
            Case "Square"
				
                lCycleCount = 1
				
                iLineCount = (MaxFrequency / Resolution) * 2
				
                ReDim avTempData(0, iLineCount)
				
                avTempData(0, 0) = "WP;Square;" & lCycleCount
				
                For i = 1 To UBound(avTempData, 2)
					
                    avTempData(0, i) = 0
					
                Next 
				
                For i = 1 To UBound(avTempData, 2)
					
                    ' The first half is high (1) and the rest low (0), so with 200 samples, 1 to
                    ' 100 are high.
                    If i <= (UBound(avTempData, 2) / 2) Then
						
                        avTempData(0, i) = 1
						
                    Else
						
                        avTempData(0, i) = 0
						
                    End If
					
                Next 
				
            Case "Triangle"
				
                lCycleCount = 1
				
                iLineCount = (MaxFrequency / Resolution) * 2
				
                ReDim avTempData(0, iLineCount)
				
                avTempData(0, 0) = "WP;Triangle;" & lCycleCount
				
                For i = 1 To UBound(avTempData, 2)
					
                    avTempData(0, i) = 0
					
                Next 
				
                For i = 1 To UBound(avTempData, 2)
					
                    If i <= (UBound(avTempData, 2) / 2) Then
						
                        ' The ramp rises to 1 at the midpoint, then the Else branch falls back to
                        ' 0 at the last sample.
                        avTempData(0, i) = (i) / (UBound(avTempData, 2) / 2)
						
                    Else
						
                        avTempData(0, i) = (UBound(avTempData, 2) - i) / (UBound(avTempData, 2) / 2)
						
                    End If
					
                Next 
				
            Case Else
				
                iLineCount = 0
				
        End Select
		
		
        If iLineCount > 0 Then
			
            ' Any absolute value beats this start, so after the loop it holds the largest sample
            ' magnitude.
            dblMaxValue = -32767
			
            For i = 1 To UBound(avTempData, 2)
				
                If Abs(avTempData(0, i)) > dblMaxValue Then
					
                    dblMaxValue = Abs(avTempData(0, i))
					
                End If
				
            Next 
			
            For i = 1 To UBound(avTempData, 2)
				
                ' Int floors toward negative infinity, so a scaled −0.5 stores as −1 while 0.5
                ' stores as 0.
                avTempData(0, i) = Int((avTempData(0, i) / dblMaxValue) * 32767)
				
            Next 
			
            If SaveArray2ToFile(avTempData, WaveFile, False) Then
				
                bSuccess = True
				
            End If
			
        Else
			
            bSuccess = False
			
        End If


        Return bSuccess
		
    End Function

End Module
