' Provides the numeric helpers for indentation testing: motor step size, indenter shape factors,
' contact areas, modulus conversions and lookups in the shared garrAreaFunction table. In that
' table the first index picks a field (1 is depth, 2 is the raw ratio, 3 is the fitted ratio) and
' the second index picks an entry, with entry 0 holding header text. ProbeCalibrationFactor and
' HpFunction interpolate linearly in opposite directions through fields 1 and 3. CheckAFNVersion
' rewrites older layouts into the "AF;" layout, and FormatAreaFunctionArray converts fields 2 and
' 3 between ratio and radius or angle form before re-sorting. Several functions read indenter and
' material values from the shared Test record as well as from their arguments.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_Utilities

    ''' <summary>
    ''' Any exception from discarding the input buffer is swallowed, and no return value is
    ''' assigned, so callers get the Boolean default.
    ''' </summary>
    Public Function ClearSerialPortBuffer() As Boolean
        'dump current buffer contents from serial box to save confusion on restart
        Try

            frmMainMenu.SerialPort1.DiscardInBuffer()

        Catch
        End Try


    End Function

    Public Function CalculateStepSize(ByVal Pitch As Single, ByVal ELC As Single, ByVal Gearbox As Single, ByVal Quad As Single) As Single

        ' A zero divisor returns 0 instead of raising, so callers must treat 0 as "not
        ' configured".
        If Gearbox = 0 Or ELC = 0 Or Quad = 0 Then Return 0

        ' Example: Pitch 2, Gearbox 50, ELC 200, Quad 4 gives 2 / 40000 = 5E-05 per step.
        CalculateStepSize = Pitch / (Gearbox * ELC * Quad)

    End Function

    Public Sub PlaySound(ByRef SoundToPlay As String)


        ' A missing file plays nothing silently, while a playback error falls through to the
        ' system beep.
        On Error GoTo L0

        If My.Computer.FileSystem.FileExists(SoundToPlay) Then My.Computer.Audio.Play(SoundToPlay, AudioPlayMode.Background)

        Exit Sub
L0:
        Beep()
    End Sub

    Public Function EquivalentConeAngle(ByRef IndenterAngle As Single, ByRef IndenterType As String) As Single

        Dim X As Single = 0
        EquivalentConeAngle = 0
        X = IndenterFactor(IndenterType)
        ' Angles are degrees, so *2*PI/360 converts to radians; the result is the cone half-angle
        ' whose tan² equals X/PI·tan²θ. Example Berkovich: X ≈ 5.196, θ = 65.3 gives tan² ≈ 4.726,
        ' product ≈ 7.82, atan(2.796) ≈ 70.3 degrees.
        EquivalentConeAngle = 180 / PI * Math.Atan(Math.Sqrt(X / PI * (Math.Tan(IndenterAngle * 2 * PI / 360) ^ 2)))

    End Function

    Public Function IndenterFactor(ByRef IndenterType As String) As Single

        Dim AF, ER, HF As Single

        AF = 0
        ER = 0
        HF = 0

        ' Unrecognised types fall to HF = 1; Punch and Knoop also read Test, so their factor
        ' depends on the current test as well as the argument.
        Select Case IndenterType

            Case "Berkovich"
                HF = 3 * System.Math.Sqrt(3)

            Case "Sphere"
                HF = 1

            Case "Punch"
                HF = PI * Test.IndenterAngle ^ 2

            Case "Cone", "Power"
                HF = PI

            Case "Knoop"
                AF = (1 - 3.1995 * Test.SpecimenHardness / Test.SpecimenElasticModulus)
                ER = 180 / PI * Math.Atan(Math.Tan(Test.IndenterAngle2 * 2 * PI / 360) / AF)
                ' Knoop uses the ratio of the tangents of its two half-angles, taken from
                ' Test.IndenterAngle2 and Test.IndenterAngle.
                HF = 2 * Math.Tan(Test.IndenterAngle2 * 2 * PI / 360) / Math.Tan(Test.IndenterAngle * 2 * PI / 360)

            Case "Cube", "Cube45"
                HF = 3 * Math.Sqrt(3)

            Case "Vickers"
                HF = 4

            Case Else
                HF = 1

        End Select

        IndenterFactor = HF

    End Function

    Public Function CompositeModulus(ByVal Es As Single, ByVal nus As Single, ByVal Ei As Single, ByVal nui As Single) As Single


        CompositeModulus = 0

        ' Reduced modulus from specimen and indenter terms; a Poisson ratio of 1 or a zero modulus
        ' would zero or divide by zero, so those cases are filtered.
        If nus <> 1 And nui <> 1 And Es <> 0 And Ei <> 0 Then
            CompositeModulus = 1 / (((1 - nus ^ 2) / Es) + ((1 - nui ^ 2) / Ei))
        ElseIf Ei = 0 And nus <> 1 And Es <> 0 Then
            CompositeModulus = 1 / ((1 - nus ^ 2) / Es)
        Else
            CompositeModulus = 0
        End If

    End Function

    Public Function SpecimenModulus(ByVal CompMod As Single, ByVal Ei As Single, ByVal nui As Single) As Single


        SpecimenModulus = 0

        If IsNumeric(CompMod) And IsNumeric(Ei) And IsNumeric(nui) Then
            If nui <> 1 And Ei <> 0 And CompMod <> 0 Then
                ' Removes the indenter term from the reduced modulus, giving Es/(1 − νs²), not Es
                ' itself. Example: 72.08 with Ei 1140, νi 0.07 gives 1/(0.013873 − 0.000873) ≈
                ' 76.9, which is 70/0.91.
                SpecimenModulus = 1 / ((1 / CompMod) - ((1 - nui ^ 2) / Ei))
            Else
                ' Without a usable indenter term the reduced modulus is passed back unchanged.
                SpecimenModulus = CompMod
            End If
        Else
            SpecimenModulus = 0
            Exit Function
        End If

    End Function

    Public Function ActualArea(ByRef IndenterType As String, ByRef IndenterAngle As Single, ByRef ContactDepth As Single) As Single


        ActualArea = 0
        Select Case IndenterType

            Case "Berkovich", "Vickers", "Knoop", "Cube", "Cube45", "Cone"
                ' tanθ/cosθ equals tan²θ/sinθ, so this is the projected area divided by sinθ, the
                ' sloped face area of the equivalent shape.
                ActualArea = IndenterFactor(IndenterType) * Math.Tan(IndenterAngle * 2 * PI / 360) / Math.Cos(IndenterAngle * 2 * PI / 360) * ContactDepth ^ 2

            Case "Sphere"
                'where indenter angle = radius of sphere
                ActualArea = PI * (2 * IndenterAngle) * (2 * IndenterAngle - Math.Sqrt((2 * IndenterAngle) ^ 2 - (2 * ContactDepth) ^ 2))

            Case "Punch" 'use punch diameter
                ' For a punch the IndenterAngle argument is returned directly as the area; types
                ' not listed, such as Power, return 0.
                ActualArea = IndenterAngle

        End Select


    End Function

    Public Function ProjectedArea(ByRef IndenterType As String, ByRef IndenterAngle As Single, ByRef ContactDepth As Single) As Single

        ProjectedArea = 0
        Select Case IndenterType

            Case "Berkovich", "Vickers", "Knoop", "Cube", "Cube45", "Power", "Cone"
                ' Example Berkovich at 65.3 degrees: 5.196 × 4.726 ≈ 24.56 times ContactDepth
                ' squared.
                ProjectedArea = IndenterFactor(IndenterType) * (Math.Tan(IndenterAngle * 2 * PI / 360) ^ 2) * ContactDepth ^ 2

            Case "Sphere"
                ProjectedArea = PI * (2 * Test.IndenterAngle * ContactDepth)

            Case "Punch", "Pressure"
                ' Here IndenterAngle acts as the punch radius.
                ProjectedArea = PI * IndenterAngle ^ 2

        End Select

    End Function

    Public Function ProbeCalibrationFactor(ByRef hpvalue As Single) As Single

        Dim i As Integer = 0
        Dim x As Single = 0
        Dim y As Single = 0
        Dim xo As Single = 0
        Dim yo As Single = 1

        ' Depths outside the table clamp to the first or last fitted value; entries are expected
        ' in ascending depth order.
        If hpvalue >= garrAreaFunction(1, UBound(garrAreaFunction, 2)) Then
            y = garrAreaFunction(3, UBound(garrAreaFunction, 2)) ' use last entry in array as Hf value
        ElseIf hpvalue <= garrAreaFunction(1, 1) Then
            y = garrAreaFunction(3, 1) ' use first entry in array as Hf value
        Else
            For i = 2 To UBound(garrAreaFunction, 2)
                ' Comparing scientific-format strings treats depths equal to display precision as
                ' an exact hit, avoiding floating-point mismatch.
                If VB6.Format(hpvalue, "Scientific") = VB6.Format(garrAreaFunction(1, i), "Scientific") Then
                    y = garrAreaFunction(3, i)
                    Exit For
                ElseIf hpvalue < garrAreaFunction(1, i) Then
                    If garrAreaFunction(1, i) - garrAreaFunction(1, i - 1) <> 0 Then
                        ' Linear interpolation between the bracketing entries. Example: entries
                        ' (10, 1.2) and (20, 1.1) with hp 15 give slope −0.01, intercept 1.3, y =
                        ' 1.15.
                        x = (garrAreaFunction(3, i) - garrAreaFunction(3, i - 1)) / (garrAreaFunction(1, i) - garrAreaFunction(1, i - 1))
                        xo = garrAreaFunction(3, i) - x * garrAreaFunction(1, i)
                        y = hpvalue * x + xo
                    Else 'if previous area function value = current then use previous area function value
                        y = garrAreaFunction(3, i - 1)
                    End If
                    Exit For
                ElseIf hpvalue >= garrAreaFunction(1, UBound(garrAreaFunction, 2)) Then
                    y = garrAreaFunction(3, i)
                    Exit For
                End If
            Next
        End If

        ' A zero result becomes 1, a neutral factor for callers that scale by it.
        If y = 0 Then
            ProbeCalibrationFactor = 1
        Else
            ProbeCalibrationFactor = y
        End If

    End Function

    Public Function HpFunction(ByRef AonAiValue As Single) As Single

        Dim IHpFunction, X1, Y1, X, Y, S As Single
        Dim i As Integer = 0
        S = 0
        Y1 = 0
        X = 0
        'This function returns the Hp value when the A/Ai value is entered. It can be used to find H0 value.
        For i = 1 To UBound(garrAreaFunction, 2)
            ' Finds the first entry whose fitted ratio is below the given value, so field 3 is
            ' expected to fall as depth rises.
            If AonAiValue > garrAreaFunction(3, i) Then 'Las first entry from array where A/Ai > GarrAreaFunctionArray value
                If i = 1 Then 'Set H0 value = first entry in array
                    IHpFunction = garrAreaFunction(1, i)
                Else
                    S = (garrAreaFunction(3, i) - garrAreaFunction(3, i - 1)) / (garrAreaFunction(1, i) - garrAreaFunction(1, i - 1))
                    Y1 = garrAreaFunction(3, i) - S * garrAreaFunction(1, i)
                    ' Solves the line through entries i−1 and i for depth. Example: (10, 1.2),
                    ' (20, 1.1) with A/Ai 1.15 gives (1.15 − 1.3)/−0.01 = 15.
                    X = (AonAiValue - Y1) / S
                    IHpFunction = X
                End If
                Exit For
            End If
        Next

        ' If no entry qualifies, IHpFunction was never assigned and the function returns 0.
        HpFunction = IHpFunction

    End Function

    Public Sub CheckAFNVersion()

        Dim Chr2, Chr3, Chr4, Chr5, Chr6 As String
        Dim i As Integer = 0
        Dim a, b, c, R, z As Single

        ' Headers already starting with "AF" are in the current layout, so calling this more than
        ' once is harmless.
        If Mid(garrAreaFunction(0, 0), 1, 2) = "AF" Then Exit Sub

        If garrAreaFunction(0, 0) = "hp" Or garrAreaFunction(0, 0) = "hc" Then
            ' The old layout keeps its semicolon metadata in header cell (3, 0); its first five
            ' fields are carried over.
            Chr2 = ReadRecord(garrAreaFunction(3, 0), 1, ";")
            Chr3 = ReadRecord(garrAreaFunction(3, 0), 2, ";")
            Chr4 = ReadRecord(garrAreaFunction(3, 0), 3, ";")
            Chr5 = ReadRecord(garrAreaFunction(3, 0), 4, ";")
            Chr6 = ReadRecord(garrAreaFunction(3, 0), 5, ";")

            ' Rebuilds the header in the "AF;" layout from the semicolon fields of the old
            ' metadata cell.
            garrAreaFunction(0, 0) = "AF;" & Chr2 & ";" & Chr3 & ";" & Chr4 & ";" & Chr5 & ";" & Chr6 & ";"
            garrAreaFunction(1, 0) = "hc"
            garrAreaFunction(2, 0) = "A/Ai(Raw)"
            garrAreaFunction(3, 0) = "A/Ai(Fitted)"
            garrAreaFunction(4, 0) = "dPdh/E/b"
            garrAreaFunction(5, 0) = "Tip radius"

            For i = 1 To UBound(garrAreaFunction, 2)
                ' Old field 0 is depth and old field 1 the fitted ratio; they move to fields 1 and
                ' 3, field 2 stays raw, field 4 is zeroed and field 0 is blanked.
                a = garrAreaFunction(0, i)
                b = garrAreaFunction(1, i)
                c = garrAreaFunction(2, i)
                R = 0
                z = 0

                garrAreaFunction(0, i) = ""
                garrAreaFunction(1, i) = a
                garrAreaFunction(2, i) = c
                garrAreaFunction(3, i) = b
                garrAreaFunction(4, i) = z
            Next
        End If

    End Sub

    Public Sub CheckAFNType()

        Dim AFType As String
        Dim OK As Boolean = True

        ' The indenter code is the field after "AF" in the header, e.g. "BE" from "AF;BE;…".
        AFType = ReadRecord(garrAreaFunction(0, 0), 2, ";")

        Select Case Test.IndenterType
            Case "Berkovich"
                If AFType <> "BE" Then OK = False
            Case "Sphere"
                If AFType <> "SP" Then OK = False
            Case "Cone"
                If AFType <> "CO" Then OK = False
            Case "Vickers"
                If AFType <> "VI" Then OK = False
            Case "Knoop"
                If AFType <> "KN" Then OK = False
            Case "Cube"
                If AFType <> "CU" Then OK = False
            Case "Cube45"
                If AFType <> "C4" Then OK = False
            Case "Punch"
                If AFType <> "PU" Then OK = False
            Case "Cantilever"
                If AFType <> "CA" Then OK = False
            Case "Spring"
                ' Sphere and Spring both expect "SP", so the code alone cannot tell those two
                ' tables apart.
                If AFType <> "SP" Then OK = False
            Case "Plate"
                If AFType <> "PL" Then OK = False
            Case Else 'Power and pressure are special cases, so allow any type
                OK = True
        End Select

        ' A mismatch only shows a message; nothing is returned and the caller carries on.
        If Not OK Then DisplayMessage("Incorrect area function selection." & vbNewLine & "TST file with " & AFType & " must be opened when running batch process.", 0, "Attention")

    End Sub

    Public Sub FormatAreaFunctionArray(ByRef FunctionType As String)

        Dim i, X As Integer
        Dim AFNType As String
        Dim Y As Single = 0

        For i = 1 To UBound(garrAreaFunction, 2)
            ' "R" turns ratios into a sphere radius or an equivalent cone angle; these conversions
            ' are not idempotent, so "R" and "U" must alternate on the same data.
            If FunctionType = "R" Then
                If Test.IndenterType = "Sphere" Then
                    garrAreaFunction(2, i) = garrAreaFunction(2, i) * Test.IndenterAngle
                    garrAreaFunction(3, i) = garrAreaFunction(3, i) * Test.IndenterAngle
                Else
                    Y = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)
                    ' Angle a satisfies tan²a = ratio·tan²Y. Example: Y ≈ 70.3 and ratio 1.21 give
                    ' tan a ≈ 3.076, so a ≈ 72 degrees; ratio 1 returns Y.
                    garrAreaFunction(2, i) = Math.Atan(Math.Sqrt(garrAreaFunction(2, i) * (Math.Tan(PI / 180 * Y) ^ 2))) * 360 / 2 / PI
                    garrAreaFunction(3, i) = Math.Atan(Math.Sqrt(garrAreaFunction(3, i) * (Math.Tan(PI / 180 * Y) ^ 2))) * 360 / 2 / PI
                End If
            End If

            If FunctionType = "U" Then
                If Test.IndenterType = "Sphere" Then
                    garrAreaFunction(2, i) = garrAreaFunction(2, i) / Test.IndenterAngle
                    garrAreaFunction(3, i) = garrAreaFunction(3, i) / Test.IndenterAngle
                Else
                    Y = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)
                    ' Inverse of the "R" step: ratio = tan²a / tan²Y, so a = Y gives 1.
                    garrAreaFunction(2, i) = Math.Tan(garrAreaFunction(2, i) * 2 * PI / 360) ^ 2 / Math.Tan(PI / 180 * Y) ^ 2
                    garrAreaFunction(3, i) = Math.Tan(garrAreaFunction(3, i) * 2 * PI / 360) ^ 2 / Math.Tan(PI / 180 * Y) ^ 2
                End If
            End If

        Next

        AFNType = ReadRecord(garrAreaFunction(0, 0), 2, ";")
        CheckAFNType()

        ' A header ending "ed)" marks a fitted column in field 3, so its label keeps "Fitted";
        ' otherwise both columns are labelled raw.
        If Right(garrAreaFunction(3, 0), 3) = "ed)" Then
            If FunctionType = "R" Then
                If Test.IndenterType = "Sphere" Then
                    garrAreaFunction(2, 0) = "R(Raw)"
                    garrAreaFunction(3, 0) = "R(Fitted)"
                Else
                    garrAreaFunction(2, 0) = "a(Raw)"
                    garrAreaFunction(3, 0) = "a(Fitted)"
                End If
            Else
                ' Any FunctionType other than "R" leaves the values untouched but still relabels
                ' the columns as A/Ai.
                garrAreaFunction(2, 0) = "A/Ai(Raw)"
                garrAreaFunction(3, 0) = "A/Ai(Fitted)"
            End If
        Else
            If FunctionType = "R" Then
                If Test.IndenterType = "Sphere" Then
                    garrAreaFunction(2, 0) = "R(Raw)"
                    garrAreaFunction(3, 0) = "R(Raw)"
                Else
                    garrAreaFunction(2, 0) = "a(Raw)"
                    garrAreaFunction(3, 0) = "a(Raw)"
                End If
            Else
                garrAreaFunction(2, 0) = "A/Ai(Raw)"
                garrAreaFunction(3, 0) = "A/Ai(Raw)"
            End If
        End If

        ' Re-sorts the table on field 1, which the interpolating lookups above rely on.
        ArraySort(garrAreaFunction, 1, True)

    End Sub

End Module
