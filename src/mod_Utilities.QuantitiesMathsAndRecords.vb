Imports System.Math
Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_Utilities


    '###################################################################
    'This function code takes the values from the arrays and converts
    'the hardness to the required other values and stores in the second array
    'ArrayName is the column of the main array to read and save to the second array.
    '###################################################################
    Public Sub CalculateQuantity(ByRef ArrayName(,) As Object, ByRef ProbeCorrection As Single)
        Dim Angle As Single
        Dim CalibrationFactor As Single
        Dim EffectiveCrossSectionalArea As Single
        Dim PlasticDepth As Single
        Dim I, UpperBound As Integer
        Dim Irq As Single
        Dim Ar As Single
        Dim Hardness As Single
        Dim PunchRadius As Single
        Dim TipRadius As Single
        Dim Omega As Single

        ' Columns are processed from 1, so column 0 is never touched.
        UpperBound = UBound(ArrayName, 2)

        For I = 1 To UpperBound Step 1

            ' Row 3 is taken as a frequency, so 10 gives an Omega of about 62.83. Rows 12 and 15
            ' get a copy of it.
            Omega = 2 * Math.PI * ArrayName(3, I)
            ArrayName(12, I) = ArrayName(3, I)
            ArrayName(15, I) = ArrayName(3, I)

            '********************** CALCULATE PlasticDepth ************************************************************
            Select Case Test.IndenterType
                Case "Berkovich", "Cone", "Vickers", "Cube", "Cube45", "Sphere", "Punch"

                    Hardness = ArrayName(7, I)

                    If Hardness > 0 Then

                        Ar = ArrayName(4, 1)    'get Area normalizing factor from first array value
                        TipRadius = ArrayName(5, 1)  'get Tip radius normalizing factor from first array value

                        ' Depth comes from the column 1 factors and this point's hardness. For
                        ' example, TipRadius 0.5, Eta 0.75, Ar 2, Hardness 10 and Beta 1 give 0.5
                        ' - 1.5/10 = 0.35. The Hardness > 0 test above keeps this from dividing by
                        ' zero.
                        PlasticDepth = TipRadius - (Test.Indenter_Eta * Ar) / (Hardness / Test.Indenter_Beta)

                        ' A punch keeps the fixed radius taken from IndenterAngle, so it goes on
                        ' even at zero or negative depth. Other shapes need a positive depth.
                        If PlasticDepth > 0 Or Test.IndenterType = "Punch" Then

                            ' For a sphere and for a punch, the IndenterAngle field holds a
                            ' radius, not an angle.
                            If Test.IndenterType = "Sphere" Then
                                'Sqrt(2 * Rp * ap) for a sphere
                                PunchRadius = Sqrt(2 * Test.IndenterAngle * PlasticDepth)

                            ElseIf Test.IndenterType = "Punch" Then

                                PunchRadius = Test.IndenterAngle

                            Else
                                'a cylinder is radius * h * Tan(theta)
                                Angle = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)
                                ' The angle is converted from degrees to radians. For example, an
                                ' equivalent angle of 70.3 and a depth of 0.1 give a radius of
                                ' about 0.279.
                                PunchRadius = PlasticDepth * Tan(Angle * 2 * PI / 360)
                            End If


                            EffectiveCrossSectionalArea = PI * PunchRadius ^ 2

                            ' The area function calibration applies only when ProbeCorrection is a
                            ' nonzero whole number, an area function file is named and truncation
                            ' is off. Otherwise the geometric area is used as it is.
                            If ProbeCorrection And (Test.AreaFunctionFile <> "") And (Not Test.Analysis_Truncation) Then
                                CalibrationFactor = ProbeCalibrationFactor(PlasticDepth)
                            Else
                                CalibrationFactor = 1
                            End If
                            EffectiveCrossSectionalArea = EffectiveCrossSectionalArea * CalibrationFactor

                            'P = ( Delta / beta)* (Sqrt(Pi*Ac) /(2 Sqrt(Ap))

                            ArrayName(16, I) = (Hardness / Test.Indenter_Beta) * Sqrt(PI) / (2 * Sqrt(EffectiveCrossSectionalArea))

                            ArrayName(17, I) = (((ArrayName(8, I)) / Test.Indenter_Beta) * Sqrt(PI)) / (2 * Sqrt(EffectiveCrossSectionalArea))

                            If Not (Omega = 0) Then
                                'Mass and Gstar
                            Else
                                'C0 and Gstar
                            End If


                        Else
                            ' An empty string in rows 16 and 17 marks a point with no valid depth
                            ' or hardness.
                            ArrayName(16, I) = ""
                            ArrayName(17, I) = ""
                        End If

                    Else
                        ArrayName(16, I) = ""
                        ArrayName(17, I) = ""
                    End If


                Case "Cantilever"

                    Select Case Test.CantileverType


                    'SOLVE U for CANTILEVER TYPE ************************************************************************
                        Case "Rectangular"
                            ' Second moment of area, width*thickness^3/12, so 2 and 1 give 0.1667.
                            ' The circular case uses CantileverWidth as the diameter.
                            Irq = Test.CantileverWidth * Test.CantileverThickness ^ 3 / 12
                        Case "Circular"
                            Irq = PI * Test.CantileverWidth ^ 4 / 64
                        Case Else
                            Irq = 0 'Uh Oh!
                    End Select

                    ' The row value is multiplied by L^3/(3*Irq). For example, L 10 and Irq 0.1667
                    ' scale row 7 by 1000/0.5 = 2000.
                    ArrayName(16, I) = ArrayName(7, I) * Test.CantileverLength ^ 3 / (3 * Irq)
                    ArrayName(17, I) = ArrayName(8, I) * Test.CantileverLength ^ 3 / (3 * Irq)


                ' The real and imaginary parts are scaled by separate gauge factors into rows 16
                ' and 17.
                Case "Spring"
                    'modified to enable capacitor readout
                    ArrayName(16, I) = ArrayName(7, I) * Test.ProbeGaugeFactorReal
                    ArrayName(17, I) = ArrayName(8, I) * Test.ProbeGaugeFactorImag


                Case Else
                    'modified to enable capacitor readout extended by adding real and imag modes
                    ArrayName(16, I) = ArrayName(7, I) * Test.ProbeGaugeFactorReal
                    ArrayName(17, I) = ArrayName(8, I) * Test.ProbeGaugeFactorImag

            End Select

            ' Only columns after the first get row 13. The first column has rows 13 and 14
            ' blanked.
            If I > 1 Then
                'Calculate Gr and Gi
                If Omega <> 0 Then


                    ' Val turns the blank left in row 17 into 0, so a blank is never divided and
                    ' row 13 stays blank. When Omega is 0, row 13 is not written at all.
                    If Val(ArrayName(17, I)) <> 0 Then
                        ArrayName(13, I) = ArrayName(17, I) / Omega
                    Else
                        ArrayName(13, I) = ""
                    End If


                End If
            Else
                Omega = 2 * PI * ArrayName(12, I)
                ArrayName(13, I) = ""
                ArrayName(14, I) = ""
            End If

        Next
    End Sub
    '###################################################################
    '###################################################################

    Public Function Radians(ByRef Degrees As Single) As Single

        'This Function converts Degrees to Radians

        'Degrees = Value in Degrees

        Radians = Degrees * 2 * PI / 360
    End Function

    ''' <summary>
    ''' 0.017453292519943295 is PI/180, so this is the inverse of Radians.
    ''' </summary>
    Public Function Degrees(ByRef Radians As Single) As Single

        ' This Function converts Radians to Degrees

        ' Radians = Value in Radians

        Degrees = Radians / 0.017453292519943295

    End Function

    Public Sub ComplexMultiply(ByRef A As Single, ByRef B As Single, ByRef C As Single, ByRef D As Single, ByRef Re As Single, ByRef Im As Single)
        ' This subroutine Multiplies a complex number(1) by another(2) 
        ' and returns the result in Re and Imag if input is in the form of
        ' complex number(1) = A+Bi 
        ' complex number(2) = C+Di
        ' Result = Re + Im i

        Re = A * C - B * D
        Im = A * D + B * C

    End Sub

    ''' <summary>
    ''' The result is (A+Bi)/(C+Di). The coherence numerator always equals its denominator, so Coh
    ''' comes out 1, up to rounding, whenever both numbers are nonzero.
    ''' </summary>
    Public Sub ComplexDivide(ByRef A As Single, ByRef B As Single, ByRef C As Single, ByRef D As Single, ByRef TFRe As Single, ByRef TFIm As Single, ByRef Coh As Single)

        ' This subroutine divides complex number  1 (A +Bi) by complex number 2 (C +Di)
        ' Note that the dividend (D) is complex number 2 and the divisor is complex number 1
        ' result = TFRe + TFIm i

        If Not (A = 0 And B = 0 Or C = 0 And D = 0) Then

            ' Example: (1+2i)/(3+4i) gives 11/25 = 0.44 real and 2/25 = 0.08 imaginary.
            TFRe = (A * C + B * D) / (C ^ 2 + D ^ 2)

            TFIm = (B * C - A * D) / (C ^ 2 + D ^ 2)

            ' This coherence calculation is stol en from the REX program used on SA15
            Coh = ((A * C + B * D) ^ 2 + (B * C - A * D) ^ 2) / ((A ^ 2 + B ^ 2) * (C ^ 2 + D ^ 2))

        Else
            'At least one part of the complex number is 0 so carry through a zero answer
            'and a zero coherence
            TFRe = 0
            TFIm = 0
            Coh = 0
        End If

    End Sub

    Public Function Magnitude(ByRef A As Single, ByRef B As Single) As Single

        'This function returns the magnitude given a complex number
        'in the form A + Bi

        If A = 0 And B = 0 Then
            Magnitude = 0
        Else
            Magnitude = Sqrt(A ^ 2 + B ^ 2)
        End If

    End Function

    Public Function Phase(ByRef Real As Single, ByRef Imag As Single) As Single

        'returns an angular value in degrees defining the phase for
        'the value Real + Imag i

        Dim temp As Single = 0

        If Real <> 0 Then
            ' Atan only covers -90 to 90 degrees and ignores the sign of Real, so -1+1i and 1-1i
            ' both return -45.
            temp = Atan(Imag / Real)
            'arctan is limited to a range slightly less than +/- pi/2
            'radians when the imaginary angle is 90 degrees the resulting
            'angle is indeterminate.  The IBIS 2 will assign a phase
            'angle of 90 degrees at this point
            Phase = Degrees(temp)
        ElseIf Real = 0 And Imag = 0 Then
            Phase = 0
        Else
            ' Real is 0 and Imag is not, so the result is 90 whatever the sign of Imag.
            Phase = 90
        End If

    End Function

    Function DecToBin(ByRef NumberToConvert As Single) As String

        'This function converts a decimal number converted to Hex, to binary

        'NumberToConvert = Decimal number to convert

        Dim sTemp As String
        Dim Nibble As String
        Dim HexNum As String
        Dim HexEnd As Single
        Dim count As Integer
        Dim [DecImal] As String

        [DecImal] = NumberToConvert

        ' Hex rounds to a whole number, and a one-digit result is padded to two digits, so 5
        ' gives "05" and then "00000101". Characters outside 0-9 and A-F add nothing.
        HexNum = Hex(Val([DecImal])).PadLeft(2, "0"c)
        HexEnd = Len(HexNum)
        sTemp = ""

        For count = 1 To HexEnd

            Nibble = Mid(HexNum, count, 1)
            Select Case Nibble

                Case "F"
                    sTemp = sTemp & "1111"
                Case "E"
                    sTemp = sTemp & "1110"
                Case "D"
                    sTemp = sTemp & "1101"
                Case "C"
                    sTemp = sTemp & "1100"
                Case "B"
                    sTemp = sTemp & "1011"
                Case "A"
                    sTemp = sTemp & "1010"
                Case "9"
                    sTemp = sTemp & "1001"
                Case "8"
                    sTemp = sTemp & "1000"
                Case "7"
                    sTemp = sTemp & "0111"
                Case "6"
                    sTemp = sTemp & "0110"
                Case "5"
                    sTemp = sTemp & "0101"
                Case "4"
                    sTemp = sTemp & "0100"
                Case "3"
                    sTemp = sTemp & "0011"
                Case "2"
                    sTemp = sTemp & "0010"
                Case "1"
                    sTemp = sTemp & "0001"
                Case "0"
                    sTemp = sTemp & "0000"
            End Select

        Next count
        DecToBin = sTemp
    End Function

    Public Sub Wait(ByVal SecondsToWait As Single)

        'This procedure waits for the given time by polling a stopwatch

        'SecondsToWait = time in seconds to Wait

        Dim sw As Stopwatch = New Stopwatch

        If SecondsToWait = 0 Then Exit Sub


        If SecondsToWait > 2 Then Cursor.Current = Cursors.WaitCursor
        sw.Start()
        ' This is a busy loop, so nothing else runs on the calling thread until the time is up. A
        ' negative value falls straight through.
        While sw.ElapsedMilliseconds < SecondsToWait * 1000

        End While
        sw.Stop()
        If SecondsToWait > 2 Then Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Only BE, CU, VI and C4 area functions are recalculated; any other type returns True with
    ''' nothing changed. The verbose path returns False when the user cancels or no area function
    ''' file is named.
    ''' </summary>
    Public Function RecalcTipRadius(ByVal Verbose As Boolean, ByVal WithSave As Boolean) As Boolean

        'Function recalculates the Tip radius and amporal accounting for plastic zone effects   

        Dim IndenterType As String
        Dim J As Integer
        Dim Angle As Single
        Dim Hardness As Single
        Dim Aratio As Single
        Dim Ancnt As Single
        Dim NewTipRadius As Single
        Dim ModulusCombined As Single
        Dim Delimiter As String
        Dim RetVal As Boolean
        Dim OldTipRadius As Single
        Dim NewPlasticDepth As Single

        RetVal = False
        ' The header record in garrAreaFunction(0,0) holds the type code in field 2, the tip
        ' radius in field 4 and the plastic depth in field 6.
        IndenterType = ReadRecord(garrAreaFunction(0, 0), 2, ";")
        If (IndenterType = "BE") Or _
           (IndenterType = "CU") Or _
           (IndenterType = "VI") Or _
           (IndenterType = "C4") Then
            OldTipRadius = Val(ReadRecord(garrAreaFunction(0, 0), 4, ";"))

            ' Dividing by the last column's row 3 makes that column's ratio 1. This must run
            ' before the radius loop, which reads the normalized ratios.
            Ancnt = garrAreaFunction(3, UBound(garrAreaFunction, 2))
            'Normalize the Area Function
            For J = 1 To UBound(garrAreaFunction, 2)
                garrAreaFunction(3, J) = garrAreaFunction(3, J) / Ancnt
            Next

            Angle = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)

            NewTipRadius = 0
            'Calculate New Tip Radius
            For J = 1 To UBound(garrAreaFunction, 2)
                Hardness = garrAreaFunction(1, J)
                Aratio = garrAreaFunction(3, J)
                ' For example, Hardness 0.1, Aratio 4 and an angle of 70.3 degrees give (0.2 -
                ' 0.1) * (1/(1 - 0.9415) - 1), about 0.1 * 16.09 = 1.609.
                NewTipRadius = NewTipRadius + (Sqrt(Hardness ^ 2 * Aratio) - Hardness) * (1 / (1 - Sin(0.017453292519943295 * Angle)) - 1)
            Next
            ' The sum is averaged over columns 1 to UBound.
            NewTipRadius = NewTipRadius / UBound(garrAreaFunction, 2)

            'calculation for plasticdepth as given by Bhattacharya and Nix, IJSS vol 24 no 12 pp 1287-1298, 1988
            ModulusCombined = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)

            Hardness = Test.SpecimenHardness
            'ALPHA = ATAN(E / (2 * H))
            Angle = (180 / PI) * Math.Atan(ModulusCombined / (2 * Hardness))

            ' This is the squared ratio of the tangents of the critical and the equivalent cone
            ' angles. For example, 80 and 70.3 degrees give (5.671/2.79)^2, about 4.13.
            Aratio = (Tan(0.017453292519943295 * Angle) / Tan(EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType) * 2 * PI / 360)) ^ 2
            NewPlasticDepth = HpFunction(Aratio)

            'With New Tip Radius Recalc the Area Function
            For J = 1 To UBound(garrAreaFunction, 2)
                ' Row 3 is copied back from row 2, so the normalized values do not last past this
                ' call.
                garrAreaFunction(3, J) = garrAreaFunction(2, J)
            Next

            If Verbose Then

                LogActivity("Calculated tip radius: " & VB6.Format(NewTipRadius, "0.000"), False, False, False, State.LogTextColour)

                LogActivity("Critical angle : " & VB6.Format(Angle, "##0.00 deg"), False, False, False, State.LogTextColour)
                LogActivity("A/Ai : " & VB6.Format(Aratio, "##0.00 "), False, False, False, State.LogTextColour)
                LogActivity("Plastic depth: " & VB6.Format(NewPlasticDepth * 1000, "##0.0 nm"), False, False, False, State.LogTextColour)

                If Not (Test.AreaFunctionFile = "") Then
                    Delimiter = "Existing tip radius: " & VB6.Format(OldTipRadius * 1000, "###0.0 nm") & " New tip radius: " & VB6.Format(NewTipRadius * 1000, "###.0 nm") & vbCr & vbCr & "Press OK to save or Cancel to keep existing."
                    ' A return of 1 is taken as OK, and only then are the header fields written
                    ' and saved. This path stores four decimals, the non-verbose path three.
                    If DisplayMessage(Delimiter, 1, "Recalculate tip radius") = 1 Then
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(NewTipRadius, "###0.0000"), 4, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(NewPlasticDepth, "###0.0000"), 6, ";")
                        SaveArray2ToFile(garrAreaFunction, Test.AreaFunctionFile, False)

                        RecalcTipRadius = True
                    End If

                Else

                End If
            Else
                garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(NewTipRadius, "###0.000"), 4, ";")
                garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(NewPlasticDepth, "###0.000"), 6, ";")
                ' WithSave only matters on this path; the verbose path saves whenever the user
                ' accepts.
                If WithSave Then SaveArray2ToFile(garrAreaFunction, Test.AreaFunctionFile, False)
                LogActivity("Calculated tip radius: " & VB6.Format(NewTipRadius * 1000, "##0.0 nm"), False, False, False, State.LogTextColour)
                LogActivity("Plastic depth: " & VB6.Format(NewPlasticDepth * 1000, "##0.0 nm"), False, False, False, State.LogTextColour)

                RecalcTipRadius = True
            End If
        Else
            'Is spherical, so just return value
            RecalcTipRadius = True
        End If

    End Function

    ''' <summary>
    ''' Fields are 1-based and Position must be 1 or more. A record shorter than Position is padded
    ''' with empty fields, so ("a;b;", "x", 4, ";") gives "a;b;;x;".
    ''' </summary>
    Public Function WriteRecord(ByVal PresentString As String, ByVal StringExpression As String, ByVal Position As Integer, ByRef Delimiter As String) As String
        '    This function substitutes a new data item into the present string at
        '    the position specified.
        '    PresentString = Present String
        '    StringExpression = new data item (string)
        '    Position = Position at which to substitute in
        '    NumberofDataItems = number of data items in PresentString
        Dim i As Integer
        Dim NumberofDataItems As Integer
        Dim ArrayDIS() As String
        Dim ReturnString As String
        'initialis variables
        ReturnString = ""
        'count data items in the string
        NumberofDataItems = 0
        ' An empty record still counts as one item.
        If Len(PresentString) = 0 Then NumberofDataItems = 1
        ' Each item is counted by its closing delimiter, and text after the last delimiter counts
        ' as one more item. Only a one-character Delimiter is ever counted.
        For i = 1 To Len(PresentString)
            If (Mid(PresentString, i, 1) = Delimiter) Then NumberofDataItems = NumberofDataItems + 1
        Next
        If Len(PresentString) > 0 AndAlso Mid(PresentString, Len(PresentString), 1) <> Delimiter Then NumberofDataItems = NumberofDataItems + 1
        If NumberofDataItems < Position Then NumberofDataItems = Position
        ReDim ArrayDIS(NumberofDataItems - 1)
        For i = 1 To NumberofDataItems
            If i = Position Then
                ArrayDIS(Position - 1) = StringExpression
            Else
                ArrayDIS(i - 1) = ReadRecord(PresentString, i, Delimiter)
            End If
            ' Every item, the last one included, is followed by the delimiter.
            ReturnString = ReturnString + ArrayDIS(i - 1) + Delimiter
        Next
        WriteRecord = ReturnString
    End Function

    ''' <summary>
    ''' Returns "" when StringPosition is negative or past the last field. For example, ("a;b;c", 2,
    ''' ";") gives "b".
    ''' </summary>
    Public Function ReadRecord(ByVal StringExpression As String, ByRef StringPosition As Integer, ByRef Delimiter As String) As String

        'this function returns the input data between the identified delimiter
        'at the StringPosition of the StringExpression
        'If StringPosition = 0 then the StringExpression is to be considered to be an array
        'of variables and the function returns the whole array

        'StringExpression = String that is to be acted on
        'StringPosition = Position in string to return
        Dim NumberOfFields As Integer
        Dim SearchPosition As Integer
        Dim Delimiter1 As Integer
        Dim ReadInString As String

        ReadRecord = ""
        ReadInString = ""
        NumberOfFields = 0
        Delimiter1 = 1
        SearchPosition = 0

        'look for delimiters
        'If start position is identified then start reading the string from
        'the delimiter
        If (StringPosition = 0) Or _
             ((Len(StringExpression) = 1) And (StringExpression <> Delimiter) And (StringPosition = 1)) Then
            'the string may be an array
            ReadRecord = StringExpression
        Else
            ' The last field is read when InStr finds no further delimiter, which also ends the
            ' loop.
            While Not Delimiter1 = 0
                NumberOfFields = NumberOfFields + 1
                'Once  find a delimiter get status
                Delimiter1 = InStr(SearchPosition + 1, StringExpression, Delimiter)

                'Get text between delimiters
                If Delimiter1 = 0 Then
                    ReadInString = Mid(StringExpression, SearchPosition + 1)
                Else
                    ReadInString = Mid(StringExpression, SearchPosition + 1, Delimiter1 - SearchPosition - 1)
                End If

                If NumberOfFields = StringPosition Then
                    ReadRecord = ReadInString
                    'quickest way to finish this function
                    Exit Function
                End If
                SearchPosition = Delimiter1
            End While
        End If

    End Function


    Public Function Maximum(ByVal X1 As Single, ByVal X2 As Single) As Single

        'this function returns the maximum of two values X1 and X2

        'X1 = First value to compare
        'X2 = Second value to compare

        If X1 >= X2 Then
            Maximum = X1
        Else
            Maximum = X2
        End If

    End Function

    Public Function Minimum(ByVal X1 As Single, ByVal X2 As Single) As Single

        'This function returns the minimum of two values X1 and X2

        'X1 = First value to compare
        'X2 = Second value to compare

        If X1 <= X2 Then
            Minimum = X1
        Else
            Minimum = X2
        End If

    End Function

    Public Function hms(ByVal Seconds As Integer) As String
        Dim THOURS As Single
        Dim TSECONDS As Single
        Dim TMINUTES As Single

        TSECONDS = Seconds

        ' Fix truncates, so 3725 seconds gives 1 hour, 62 - 60 = 2 minutes and 5 seconds, shown as
        ' "01:02:05". Hours past 99 print more than two digits.
        THOURS = Fix(Seconds / 3600)
        TMINUTES = Fix(Seconds / 60) - THOURS * 60
        TSECONDS = Seconds - (THOURS * 3600 + TMINUTES * 60)

        hms = VB6.Format(THOURS, "00") & ":" & VB6.Format(TMINUTES, "00") & ":" & VB6.Format(TSECONDS, "00")

    End Function

    ''' <summary>
    ''' Returns the larger real root, the single root when the discriminant is 0, and 0 when there
    ''' is no real root. For example, 1, -3, 2 gives 2.
    ''' </summary>
    Public Function Quadratic(ByVal A As Single, ByVal B As Single, ByVal C As Single) As Single

        'this function solved the quadratic equation A*x^2 + B*x + C = 0

        Dim root1 As Single
        Dim root2 As Single

        root1 = 0
        root2 = 0

        On Error GoTo QuadraticError

        If (B ^ 2 - 4 * A * C > 0) Then
            root2 = (-1 * B + Sqrt(B ^ 2 - 4 * A * C)) / (2 * A)
            root1 = (-1 * B - Sqrt(B ^ 2 - 4 * A * C)) / (2 * A)
            Quadratic = Maximum(root2, root1)
        ElseIf (B ^ 2 - 4 * A * C = 0) Then
            Quadratic = (-1 * B) / (2 * A)
        Else
            Quadratic = 0
        End If

        Exit Function

QuadraticError:

        ' On a runtime error the function returns 0, its default value.
        Exit Function


    End Function

End Module
