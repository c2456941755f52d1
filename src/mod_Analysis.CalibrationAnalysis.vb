' Recalibrates probe data held in the shared garrReadData array, where the first index is a field
' and the second a data point, and point 0 holds a semicolon-separated header record. AnalyseCal
' gathers the loading, maximum, hold and unloading points into garrAnalysisData and fits them with
' the regression method named in Test. It then copies the fit column back into field 7 and stores
' the coefficients on the Maximum points. AdjustCalibration instead rescales the raw force and
' depth fields 2 and 3 for new calibration factors and refreshes the clean fields 7 and 8. Both
' functions report through the shared gblProcessCancelled flag and the State messages, and send
' errors to ProcessError.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module mod_Analysis


    ''' <summary>
    ''' Returns True only when a regression ran and its results were written back. When
    ''' Analysis_UnloadPercent is 1 or less, nothing is changed and False is returned.
    ''' </summary>
    Public Function AnalyseCal() As Boolean
        ''Calibrate the probes
        'Perform regression of Loading  phases

        Dim R As Single
        Dim A, B, C As Single
        Dim CalOK As Boolean
        Dim Action As Single

        A = 0
        B = 0
        C = 0

        On Error GoTo ProcError

        ' The messages are cleared so that only this run's aborts are reported.
        CalOK = False
        gblProcessCancelled = False
        State.Msg_AbortMessage = ""
        State.Msg_ErrorsNoted = ""
        State.Msg_ResultsMessage = ""

        Dim Params(0) As Single
        Dim InDepth As Single
        Dim i, j, k, KK As Integer
        Dim FitType As String
        Dim EC As String
        Dim IndexOffset As Integer

        ' Row 0 of garrAnalysisData is a header; its labels are filled only for ForceCal and
        ' DepthCal indenters and stay empty otherwise.
        If Test.Analysis_UnloadPercent > 1 Then
            ReDim garrAnalysisData(2, 0)
            If Test.IndenterType = "ForceCal" Then
                garrAnalysisData(0, 0) = "P" : garrAnalysisData(1, 0) = "P(Cal)" : garrAnalysisData(2, 0) = "P(fit)"
            End If
            If Test.IndenterType = "DepthCal" Then
                garrAnalysisData(0, 0) = "h" : garrAnalysisData(1, 0) = "h(Cal)" : garrAnalysisData(2, 0) = "h(fit)"
            End If

            ' Copy "Load" columns from garrReadData into analysis array garrAnalaysis
            i = 1
            ' Point indexes start at 1 because point 0 holds the header record. Each point whose
            ' label starts with one of the four segment names adds one row, growing the array with
            ' ReDim Preserve. Field 8 becomes the x value, and field 7 serves as both the measured
            ' value and the starting fit.
            For KK = 1 To UBound(garrReadData, 2)
                If Mid(garrReadData(0, KK), 1, 7) = "Maximum" Or Mid(garrReadData(0, KK), 1, 7) = "Loading" Or Mid(garrReadData(0, KK), 1, 9) = "Unloading" Or Mid(garrReadData(0, KK), 1, 8) = "Max Hold" Then
                    ReDim Preserve garrAnalysisData(2, i)
                    garrAnalysisData(0, i) = garrReadData(8, KK) 'applied load
                    garrAnalysisData(1, i) = garrReadData(7, KK) 'measured value
                    garrAnalysisData(2, i) = garrReadData(7, KK) 'Fit 
                    i += 1
                End If
            Next KK
            '5 Use regression to get DC bias correction to indenter
            If gblProcessCancelled = False Then
                ' Each case maps the regression parameters onto A, B and C: Linear-0 yields only
                ' B, Linear yields A and B, and Poly2 yields all three. An unknown method name
                ' cancels the run.
                Select Case Test.Analysis_UnloadMethod
                    Case "Linear-0"
                        ReDim Params(0)
                        Call Linear0Regression(garrAnalysisData, Params, R, "None")
                        C = 0 : B = Params(0) : A = 0
                    Case "Linear"
                        ReDim Params(1)
                        Call LinearRegression(garrAnalysisData, Params, R, "None")
                        C = 0 : B = Params(1) : A = Params(0)
                    Case "Poly2"
                        ' Poly2 is refused unless Analysis_UnloadPercent exceeds 2.
                        If Test.Analysis_UnloadPercent > 2 Then
                            ReDim Params(2)
                            Call PolyRegression(garrAnalysisData, Params, R, "None")
                            C = Params(2) : B = Params(1) : A = Params(0)
                            ' All-zero coefficients are reported as too few points and the run is
                            ' cancelled, so they are not stored.
                            If Params(2) = 0 And Params(1) = 0 And Params(0) = 0 Then
                                State.Msg_AbortMessage = State.Msg_AbortMessage & " Step 1. Insufficient number of points for regression." & vbNewLine
                                gblProcessCancelled = True
                            End If
                        Else
                            State.Msg_AbortMessage = State.Msg_AbortMessage & " Step 1. Insufficient number of points for regression." & vbNewLine
                            gblProcessCancelled = True
                        End If
                    Case Else
                        State.Msg_AbortMessage = State.Msg_AbortMessage & " Step 1. Regression type not allowed." & vbNewLine
                        gblProcessCancelled = True
                End Select

                '7 Apply Load cal and DC correction to force signal
                If gblProcessCancelled = False Then
                    i = 1
                    ' This filter must match the one used to build garrAnalysisData so that
                    ' counter i walks the same rows in the same order. Each matching point
                    ' receives column 2 of its row, the fit as left by the regression call.
                    For j = 1 To UBound(garrReadData, 2)
                        If Mid(garrReadData(0, j), 1, 7) = "Maximum" Or Mid(garrReadData(0, j), 1, 7) = "Loading" Or Mid(garrReadData(0, j), 1, 9) = "Unloading" Or Mid(garrReadData(0, j), 1, 8) = "Max Hold" Then
                            garrReadData(7, j) = garrAnalysisData(2, i)
                            i += 1

                            ' Only labels starting with "Maximum" take the coefficients; "Max
                            ' Hold" points fail this seven-character test. For Other or Spring
                            ' indenters B is scaled by the probe gauge factors, so B of 2 with a
                            ' real factor of 0.5 stores 1 in field 13.
                            If Mid(garrReadData(0, j), 1, 7) = "Maximum" Then
                                If Test.IndenterType = "Other" Or Test.IndenterType = "Spring" Then
                                    garrReadData(12, j) = B
                                    garrReadData(13, j) = B * Test.ProbeGaugeFactorReal
                                    garrReadData(14, j) = B * Test.ProbeGaugeFactorImag
                                Else
                                    garrReadData(12, j) = C
                                    garrReadData(13, j) = B
                                    garrReadData(14, j) = A
                                End If
                            End If
                        End If
                    Next j

                    '9  Record regression R value and cleaning flag
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), CStr(R), 5, ";")
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), CStr(True), 10, ";")
                    CalOK = True
                Else
                    State.Msg_AbortMessage = State.Msg_AbortMessage & "Step 1. Analysis aborted for some reason." & vbNewLine
                    gblProcessCancelled = True
                End If
            End If

        End If
        ' The flag is cleared on every normal exit, so callers learn of an abort only from the
        ' return value and State.Msg_AbortMessage.
        gblProcessCancelled = False
        AnalyseCal = CalOK
        Exit Function

ProcError:
        ' When ProcessError returns 5, execution continues after the failing line; any other value
        ' runs that line again.
        Action = ProcessError(Err.Number, Err.Description, Err.Source, "analysing data")
        If Action = 5 Then
            Resume Next
        End If
        Resume

    End Function


    ''' <summary>
    ''' Returns True once the rescaling loop finishes. The scratch arguments are not read here.
    ''' </summary>
    Public Function AdjustCalibration( _
    ByRef NewForceCal As Single, _
    ByRef NewDepthCal As Single, _
    ByRef OldScratchCal As Single, _
    ByRef ForceRangeCalB As Boolean, _
    ByRef DepthRangeCalB As Boolean, _
    ByRef ScratchRangeB As Boolean) As Boolean
        On Error GoTo ProcError

        Dim CalOK As Boolean
        Dim Action As Single

        CalOK = False
        gblProcessCancelled = False

        'Change calibration factor on force and depth signals without re-scanning to original signals
        Dim i As Integer
        Dim J As Integer
        Dim KK As Integer
        Dim ForceSF, DepthSF As Single

        'Load unadjusted data into "clean" columns 7 & 8
        For i = 1 To UBound(garrReadData, 2)
            garrReadData(7, i) = garrReadData(2, i)
            garrReadData(8, i) = garrReadData(3, i)
            'Remove old proc results
            For KK = 10 To UBound(garrReadData, 1)
                If Not (KK = 15 Or KK = 16) Then garrReadData(KK, i) = " "
            Next
        Next i

        'Set cleaning flag=False
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), CStr(False), 10, ";")

        ' The B flags choose which stored range factor is taken to be in the data, and they set
        ' the sensor's present range multiplier, which the force rescaling also uses.
        If ForceRangeCalB = False Then
            ForceSF = ForceSensor.RangeCalFactor_A
            ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierA
        Else
            ForceSF = ForceSensor.RangeCalFactor_B
            ForceSensor.PresentRangeSwitch = ForceSensor.RangeMultiplierB
        End If

        If DepthRangeCalB = False Then
            DepthSF = DepthSensor.RangeCalFactor_A
            DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierA
        Else
            DepthSF = DepthSensor.RangeCalFactor_B
            DepthSensor.PresentRangeSwitch = DepthSensor.RangeMultiplierB
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Adjust calibrations
        If gblProcessCancelled = False Then
            For i = 1 To UBound(garrReadData, 2)
                If NewForceCal <> 0 Then
                    ' The two steps cancel the range multiplier, sensor range and reference
                    ' voltage, so the net change is NewForceCal divided by ForceSF: with ForceSF 2
                    ' and NewForceCal 3, a value of 10 becomes 15. A zero NewForceCal leaves the
                    ' field unchanged, while a zero factor in a divisor raises an error handled at
                    ' ProcError.
                    garrReadData(2, i) = garrReadData(2, i) * (2 * Setup.IORefVolts / (ForceSensor.PresentRangeSwitch * ForceSensor.SensorRange * ForceSF)) 'un-apply old
                    garrReadData(2, i) = (garrReadData(2, i) * NewForceCal * ForceSensor.PresentRangeSwitch * ForceSensor.SensorRange) / (2 * Setup.IORefVolts) 'apply new

                End If
                If NewDepthCal <> 0 Then
                    ' Depth scales by NewDepthCal over DepthSF in the same way; fields 2 and 3 are
                    ' overwritten in place.
                    garrReadData(3, i) = garrReadData(3, i) / (DepthSF) 'un-apply old
                    garrReadData(3, i) = garrReadData(3, i) * NewDepthCal 'apply new

                End If
                garrReadData(7, i) = garrReadData(2, i) 'copy into clean load column
                garrReadData(8, i) = garrReadData(3, i) 'copy into clean depth column
            Next i
        End If

        CalOK = True
        gblProcessCancelled = False
        AdjustCalibration = CalOK
        Exit Function

ProcError:
        Action = ProcessError(Err.Number, Err.Description, Err.Source, "adjusting data")
        If Action = 5 Then
            Resume Next
        End If
        Resume

    End Function

End Module
