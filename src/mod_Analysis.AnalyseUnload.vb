' Runs the unloading-curve analysis over the test rows in garrReadData, where column 7 holds load
' and column 8 holds depth. It totals loading and unloading work with the trapezoid rule. At rows
' labelled Maximum, and also at Loading and Partial Max rows for Punch or Pressure indenters or
' unload-on-increments tests, it fits a slice of the following rows to get the unloading slope
' dP/dh and residual depth hr. From these it derives contact depth hc, contact area, hardness,
' reduced modulus E*, contact radius and equivalent angles, and writes them to numbered columns of
' garrReadData, to fields of Test and the header record in garrReadData(0, 0), and to a text
' summary in frmData. Each stage tests the shared flag gblProcessCancelled and appends to the
' message strings in State; once a stage sets the flag, the row's later stages are skipped and the
' row loop ends.
Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_Analysis
    ''' <summary>
    ''' Animate plots each fit through PrintFittedData. Optimise makes the fit loop try Poly2, then
    ''' Linear, then Single until one succeeds, writing the choice into Test.Analysis_UnloadMethod.
    ''' Verbose lets the user accept hold points in the fitted slice instead of cancelling. Returns
    ''' True only when the row loop ends uncancelled and a Maximum row was found.
    ''' </summary>
    Public Function AnalyseUnload(ByRef Animate As Boolean, ByRef Optimise As Boolean, ByRef Verbose As Boolean) As Boolean
        Dim intNumberOfUnloads As Integer
        ' Contact area A, including the A/Ai ratio; hardness is Pmax / A.
        Dim sngProjectedArea As Single
        Dim sngAlphaActual As Single
        ' Equivalent cone half-angle in degrees for sharp shapes, or equivalent radius for spheres
        ' and punches; both are only displayed or written to column 11.
        Dim sngAlphaEquivalent As Single, sngRadiusEquivalent As Single
        ' sngAlphaStar holds hmax - hc; sngAlphaStarAngle holds an angle in degrees derived from
        ' the contact radius.
        Dim sngAlphaStar As Single, sngAlphaStarAngle As Single
        ' Elastic recovery hmax - hr. It is reset to the row's depth at the start of each row and
        ' overwritten once hc is known.
        Dim sngMaximumDisplacement As Single
        ' Residual depth hr: the fitted intercept, or the value derived from hc, and the value
        ' written out as hr.
        Dim sngMaxDisplacement As Single
        ' sngErf and sngErfangle are set only for Knoop; sngHc is contact depth and sngdPdh is the
        ' unloading slope.
        Dim sngErf As Single, sngErfangle As Single, sngHc As Single, sngdPdh As Single
        ' Fit coefficients. For Poly2, P = A h^2 + B h + C; for Linear, C is the intercept and B
        ' the slope; for Power, A is the prefactor of A (h - hr)^m.
        Dim sngA As Single, sngB As Single, sngC As Single
        ' sngUnloadIndex is the exponent m of the unloading law; sngBetaSphere is the residual
        ' impression radius for spheres.
        Dim sngR As Single, sngBeta As Single, sngBetaSphere As Single, sngUnloadIndex As Single
        Dim arrRegression(), arrRegressionTitles() As Single
        ' Per-parameter relaxation factors taken from Test for the power-law fit.
        Dim arrRelaxation() As Single
        Dim sngTempRegress() As Single
        Dim sngEStar As Single, sngHardness As Single
        Dim sngVickersHardness As Single, sngMartensHardness As Single
        Dim sngLoad As Single, sngUnloadDepth As Single
        Dim lngCount As Integer
        ' lngUnloadLHS is the row being analysed. lngDataPointer first counts rows in the unload
        ' search, then indexes garrAnalysisData.
        Dim lngUnloadLHS As Integer, lngDataPointer As Integer
        ' Last row at which depth increased; the work subtotals gathered since then are written to
        ' that row.
        Dim lngLastLoadingRow As Integer
        ' Index of the first row whose label begins with Maximum, or 0 if none. The final work
        ' totals go there, and a nonzero value is required for a True result.
        Dim sngMaximumRow As Single
        Dim REAngle, IndenterAngleReal As Single
        Dim lngUnloadPoints As Integer
        Dim lngRegressionLoop As Integer, blnRegressionOK As Boolean
        Dim lngIterations As Integer
        Dim sngDisplacement As Single
        Dim strError As String
        Dim sngMaxTestDisplacement As Single
        ' Counts analysed rows; used only to label messages.
        Dim intCurrentIncrement As Integer
        Dim sngMaximumLoad As Single, sngMaximumDepth As Single
        ' Running totals of all work and of the work recovered on unloading; plastic work is their
        ' difference.
        Dim sngTotalWork As Single, sngElasticWork As Single
        ' Holds the contact radius a for sharp shapes, spheres and punches.
        Dim IndicesArea As Single

        ' Working values start at zero so a branch that is skipped writes zeros or blanks. Values
        ' not reset inside the row loop, such as sngEStar, sngHardness and sngMaxTestDisplacement,
        ' carry over from one analysed row to the next.
        sngErf = 0
        sngErfangle = 0
        sngBeta = 0
        sngAlphaStarAngle = 0
        sngAlphaEquivalent = 0
        sngRadiusEquivalent = 0
        sngMaxTestDisplacement = 0
        lngIterations = 0
        lngRegressionLoop = 0
        lngUnloadLHS = 0
        lngDataPointer = 0
        lngCount = 0
        lngUnloadPoints = 0
        intNumberOfUnloads = 0
        intCurrentIncrement = 0
        IndicesArea = 0
        sngProjectedArea = 0
        sngElasticWork = 0
        sngTotalWork = 0
        sngR = 0
        sngMaximumRow = 0
        sngAlphaActual = 0
        lngLastLoadingRow = 0

        ' Runtime errors jump to vbErrorHandler, where ProcessError decides whether to skip or
        ' retry the failing statement.
        On Error GoTo vbErrorHandler
        AnalyseUnload = False

        ' Cleared first so a cancellation left from an earlier run does not stop this one; every
        ' stage below tests this flag.
        gblProcessCancelled = False

        ' The value ReadRecord returns for index 2 of the semicolon-separated header in
        ' garrReadData(0, 0) prefixes every message this function adds to State.
        strError = ReadRecord(garrReadData(0, 0), 2, ";")

        ' Only ReadRecord runs between clearing the flag and this test, so the analysis goes ahead
        ' unless that call set it.
        If gblProcessCancelled = False Then

            'Check number of unloads in data
            For lngCount = 1 To UBound(garrReadData, 2)
                ' Only the first row whose label begins with Maximum is used. Its index is kept,
                ' every later row labelled exactly Unloading is counted, and the search stops.
                ' With no match, both intNumberOfUnloads and sngMaximumRow stay 0.
                If Mid(garrReadData(0, lngCount), 1, 7) = "Maximum" Then
                    sngMaximumRow = lngCount
                    For lngDataPointer = lngCount + 1 To UBound(garrReadData, 2)
                        If garrReadData(0, lngDataPointer) = "Unloading" Then
                            intNumberOfUnloads = intNumberOfUnloads + 1
                        End If
                    Next
                    Exit For
                End If
            Next

            'how many unloads are we to use in the analysis?
            lngUnloadPoints = Int(Test.Analysis_UnloadPercent * intNumberOfUnloads / 100)

            ' Each data row is visited once. lngUnloadPoints, set just above, is the truncated
            ' share of the counted unloading rows given by Test.Analysis_UnloadPercent. For
            ' example, 40 rows at 25 % give Int(10) = 10, and at 2 % give Int(0.8) = 0, which
            ' turns off the static fit because it needs more than 1 point.
            For lngUnloadLHS = 1 To UBound(garrReadData, 2)

                ' Pt and ht are taken from the current row, so a Loading or Partial Max row is
                ' analysed against its own load and depth.
                sngMaximumLoad = garrReadData(7, lngUnloadLHS)
                sngMaximumDepth = garrReadData(8, lngUnloadLHS)
                ' Contact and slope results used by the hc stage are reset for each row.
                sngHc = 0
                sngLoad = 0
                sngUnloadDepth = 0
                sngAlphaStar = 0
                sngMaxDisplacement = 0
                sngMaximumDisplacement = sngMaximumDepth
                sngdPdh = 0
                sngDisplacement = 0

                'Calculate loading and unloading work
                If lngUnloadLHS = 1 Then
                    ' The first row is measured from the origin: its step is its full depth and
                    ' its mean load is half its load.
                    sngDisplacement = sngMaximumDepth
                    sngLoad = sngMaximumLoad / 2
                    lngLastLoadingRow = 1
                Else
                    ' Later rows use the step from the previous row and the mean of the two loads,
                    ' which is a trapezoid of the area under P(h).
                    sngDisplacement = sngMaximumDepth - garrReadData(8, lngUnloadLHS - 1)
                    sngLoad = (sngMaximumLoad + garrReadData(7, lngUnloadLHS - 1)) / 2
                End If

                ' When depth rises, the subtotals gathered since the last loading row are first
                ' written to its columns 18 and 19. The new segment is then measured from that
                ' row, not from the previous row, so reloading after an unload adds only depth
                ' beyond the last loaded point. For example, rows (h, P) = (10, 1) then (20, 2)
                ' add 10 × 1.5 = 15. The first row adds nothing, because it is its own last
                ' loading row.
                If sngDisplacement > 0 Then
                    garrReadData(18, lngLastLoadingRow) = sngTotalWork - sngElasticWork
                    garrReadData(19, lngLastLoadingRow) = sngElasticWork
                    sngDisplacement = sngMaximumDepth - garrReadData(8, lngLastLoadingRow)
                    sngLoad = (sngMaximumLoad + garrReadData(7, lngLastLoadingRow)) / 2
                    sngTotalWork = sngTotalWork + sngLoad * Math.Abs(sngDisplacement)
                    lngLastLoadingRow = lngUnloadLHS
                    sngElasticWork = 0
                End If
                ' Falling depth adds to elastic work using the previous-row step and mean load:
                ' after (20, 2), a row at (18, 1) adds 2 × 1.5 = 3. A zero step adds nothing to
                ' either total.
                If sngDisplacement < 0 Then
                    sngElasticWork = sngElasticWork + sngLoad * Math.Abs(sngDisplacement)
                End If

                ' And binds tighter than Or. A row is analysed when its label begins with Maximum,
                ' or when it begins with Loading or Partial Max and the indenter is Pressure or
                ' Punch or unloading occurs on every increment.
                If (Test.IndenterType = "Pressure" Or Test.IndenterType = "Punch" Or Test.AcquisitionUnloadOnIncrements = True) And (Mid(garrReadData(0, lngUnloadLHS), 1, 7) = "Loading" Or Mid(garrReadData(0, lngUnloadLHS), 1, 11) = "Partial Max") Or Mid(garrReadData(0, lngUnloadLHS), 1, 7) = "Maximum" Then
                    intCurrentIncrement = intCurrentIncrement + 1
                    ' Fits are made only for static tests with at least 2 unload points; otherwise
                    ' sngdPdh keeps the 0 set for this row until the Single stage, if any, sets
                    ' it.
                    If Test.Analysis_Type = "Static" And lngUnloadPoints > 1 Then
                        ' The scan covers the current row and the lngUnloadPoints rows after it.
                        ' It stops at the first index past the data or at the first hold row.
                        For lngCount = lngUnloadLHS To lngUnloadLHS + lngUnloadPoints
                            If lngCount > UBound(garrReadData, 2) Then
                                State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " Step 1. Insufficient number of points for regression." & vbCrLf
                                gblProcessCancelled = True
                                Exit For
                            Else
                                ' A hold row in the slice needs consent. With Verbose, OK leaves
                                ' the flag clear and Cancel sets it; without Verbose the flag is
                                ' set.
                                If garrReadData(0, lngCount) = "Unload Hold" Or garrReadData(0, lngCount) = "Max Hold" Then
                                    If Verbose = True Then
                                        If DisplayMessage("Selected data contains hold points. Continue?", MsgBoxStyle.OKCancel, "Attention") = MsgBoxResult.OK Then
                                            gblProcessCancelled = False
                                        Else
                                            gblProcessCancelled = True
                                        End If
                                    Else
                                        gblProcessCancelled = True
                                    End If
                                    Exit For
                                End If
                            End If
                        Next

                        ' Any cancellation from the scan, including running past the data, adds
                        ' this hold-point message.
                        If gblProcessCancelled = True Then
                            State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " Unload data contains hold points. Reduce number of data points for regression and retry." & vbCrLf
                        Else
                            ' garrAnalysisData is rebuilt for each analysed row as a 3-column
                            ' table. Row 0 holds the titles h, P and P(fit), and rows 1 to
                            ' lngUnloadPoints hold depth, load and a copy of the load from the
                            ' current row onward. With 10 points the table ends at index (2, 10).
                            lngDataPointer = 1
                            ReDim garrAnalysisData(2, 0)
                            garrAnalysisData(0, 0) = "h"
                            garrAnalysisData(1, 0) = "P"
                            garrAnalysisData(2, 0) = "P(fit)"
                            For lngCount = lngUnloadLHS To lngUnloadLHS + lngUnloadPoints - 1
                                ReDim Preserve garrAnalysisData(2, lngDataPointer)
                                garrAnalysisData(0, lngDataPointer) = CSng(garrReadData(8, lngCount))
                                garrAnalysisData(1, lngDataPointer) = CSng(garrReadData(7, lngCount))
                                garrAnalysisData(2, lngDataPointer) = CSng(garrReadData(7, lngCount))
                                lngDataPointer = lngDataPointer + 1
                            Next

                            ' Without Optimise, the body runs once with the configured method.
                            ' With Optimise, pass 1 tries Poly2, pass 2 Linear and any later pass
                            ' Single. Single sets blnRegressionOK unconditionally, so the loop
                            ' ends by pass 3 at most.
                            blnRegressionOK = False
                            lngRegressionLoop = 1
                            Do
                                If Optimise = True Then
                                    Select Case lngRegressionLoop
                                        Case 1
                                            Test.Analysis_UnloadMethod = "Poly2"
                                        Case 2
                                            Test.Analysis_UnloadMethod = "Linear"
                                        Case Else
                                            Test.Analysis_UnloadMethod = "Single"
                                    End Select
                                End If

                                Select Case Test.Analysis_UnloadMethod
                                    Case "Linear"
                                        ReDim arrRegression(1)
                                        ' Index 0 is the intercept and index 1 the slope, used
                                        ' directly as dP/dh; hr is taken as 0 and the index as 1.
                                        ' If LinearRegression returns False nothing is set, and
                                        ' with Optimise the next method is tried.
                                        If LinearRegression(garrAnalysisData, arrRegression, sngR, "None") Then 'Linear regression
                                            sngdPdh = arrRegression(1)
                                            sngC = arrRegression(0)
                                            sngB = sngdPdh
                                            sngA = 0
                                            sngMaxDisplacement = 0
                                            sngUnloadIndex = 1
                                            blnRegressionOK = True
                                        End If
                                    Case "Power" 'Power law regression
                                        ' The power fit needs at least 3 points.
                                        If lngUnloadPoints > 2 Then
                                            ReDim arrRegression(2)
                                            ' A quadratic fit first supplies starting values for
                                            ' the law P = A (h - hr)^m.
                                            PolyRegression(garrAnalysisData, arrRegression, sngR, "None")
                                            ' Starting exponent by shape: 1 for punches, 1.5 for
                                            ' spheres, 2 for everything else.
                                            Select Case Test.IndenterType
                                                Case "Punch", "Pressure"
                                                    sngUnloadIndex = 1
                                                Case "Sphere"
                                                    sngUnloadIndex = 1.5
                                                Case Else
                                                    sngUnloadIndex = 2
                                            End Select
                                            ' The starting hr is the depth of the last data row
                                            ' when Test.AcquisitionPercentUnload is under 10.
                                            ' Otherwise it is a root of the quadratic from
                                            ' Quadratic, falling back to half the row's depth when
                                            ' that returns 0.
                                            If Test.AcquisitionPercentUnload < 10 Then
                                                sngMaxDisplacement = garrReadData(8, UBound(garrReadData, 2))
                                            Else
                                                sngMaxDisplacement = Quadratic(arrRegression(2), arrRegression(1), arrRegression(0))
                                                If sngMaxDisplacement = 0 Then
                                                    sngMaxDisplacement = sngMaximumDepth / 2
                                                End If
                                            End If
                                            ' Parameters are laid out in the order A, hr, m, with
                                            ' matching relaxation factors from Test and an
                                            ' iteration cap of 50000. The fitted values are read
                                            ' back from arrRegression once NonLinearRegression
                                            ' returns True.
                                            sngA = arrRegression(2)
                                            lngIterations = 50000
                                            ReDim arrRegression(2)
                                            ReDim arrRelaxation(2)
                                            ReDim arrRegressionTitles(2)
                                            ReDim sngTempRegress(2)
                                            arrRegression(0) = sngA
                                            arrRegression(1) = sngMaxDisplacement
                                            arrRegression(2) = sngUnloadIndex
                                            arrRelaxation(0) = Test.Analysis_RlxA
                                            arrRelaxation(1) = Test.Analysis_Rlxhr
                                            arrRelaxation(2) = Test.Analysis_Rlxm
                                            sngTempRegress(0) = 0
                                            sngTempRegress(1) = 1
                                            sngTempRegress(2) = 2
                                            arrRegressionTitles(0) = 1
                                            arrRegressionTitles(1) = 1
                                            arrRegressionTitles(2) = 1
                                            ' A failed fit is logged. With Optimise it only leaves
                                            ' blnRegressionOK False so the next method is tried;
                                            ' otherwise the run is cancelled.
                                            If Not NonLinearRegression(garrAnalysisData, 1, arrRegression, arrRelaxation, sngTempRegress, arrRegressionTitles, Test.Analysis_Convergence, lngIterations, sngR, "High", "True") Then
                                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " Power law fit cannot be done on this data." & vbCrLf
                                                If Optimise = True Then
                                                    blnRegressionOK = False
                                                Else
                                                    gblProcessCancelled = True
                                                End If
                                            Else
                                                sngA = arrRegression(0)
                                                sngMaxDisplacement = arrRegression(1)
                                                sngUnloadIndex = arrRegression(2)
                                                ' The slope is the derivative m A (h - hr)^(m-1) at
                                                ' the current row's depth. For example, A = 0.5, hr
                                                ' = 100, m = 1.5 and h = 500 give 1.5 × 0.5 ×
                                                ' 400^0.5 = 15. An index of 1 or less only adds a
                                                ' warning, leaving blnRegressionOK False and sngdPdh
                                                ' at 0.
                                                If sngUnloadIndex - 1 > 0 Then
                                                    sngdPdh = sngUnloadIndex * sngA * (garrReadData(8, lngUnloadLHS) - sngMaxDisplacement) ^ (sngUnloadIndex - 1)
                                                    blnRegressionOK = True
                                                Else
                                                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " Warning, power law index <1." & vbCrLf
                                                End If
                                            End If
                                        Else
                                            State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " Step 1. Insufficient number of points for regression." & vbCrLf
                                            gblProcessCancelled = True
                                        End If
                                    Case "Poly2" 'calculate dP/dh from Second order regression analysis
                                        ' The quadratic fit needs at least 3 points.
                                        If lngUnloadPoints > 2 Then
                                            ReDim arrRegression(2)
                                            PolyRegression(garrAnalysisData, arrRegression, sngR, "None")
                                            ' Three zero coefficients count as a failed fit and
                                            ' cancel the run, whether or not Optimise is set.
                                            If arrRegression(0) = 0 And arrRegression(1) = 0 And arrRegression(2) = 0 Then
                                                State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " Step 1. Insufficient number of points for regression." & vbCrLf
                                                gblProcessCancelled = True
                                            Else
                                                blnRegressionOK = True
                                                ' Coefficients come lowest order first, so index 2
                                                ' is A in P = A h^2 + B h + C. For example, A =
                                                ' 0.001, B = 0.2 and h = 500 give a slope of 2 ×
                                                ' 0.001 × 500 + 0.2 = 1.2. hr is the root returned
                                                ' by Quadratic.
                                                sngA = arrRegression(2)
                                                sngB = arrRegression(1)
                                                sngC = arrRegression(0)
                                                sngUnloadIndex = 2
                                                sngdPdh = (2 * sngA * sngMaximumDepth) + sngB
                                                sngMaxDisplacement = Quadratic(sngA, sngB, sngC)
                                            End If
                                        Else
                                            State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " Step 1. Insufficient number of points for regression." & vbCrLf
                                            gblProcessCancelled = True
                                        End If
                                    Case "Single" 'calculate dP/dh directly from unloading point
                                        ' Nothing is fitted here; the slope is computed from one
                                        ' unloading point in the static Single stage below.
                                        sngUnloadIndex = 0
                                        blnRegressionOK = True
                                End Select

                                'Get out of the loop if successful or not optimising
                                If Optimise = False Or (Optimise = True And blnRegressionOK = True) Then Exit Do
                                lngRegressionLoop = lngRegressionLoop + 1
                            Loop
                        End If
                    End If

                    If gblProcessCancelled = False Then

                        ' hc from the slope uses hc = hmax - eta Pmax beta / (dP/dh). It runs for
                        ' static fits other than Single and for Dynamic tests. No fit is made for
                        ' Dynamic tests in this function, so there sngdPdh enters as the 0 set at
                        ' row start.
                        If (Test.Analysis_Type = "Static" And Test.Analysis_UnloadMethod <> "Single") Or Test.Analysis_Type = "Dynamic" Then
                            Select Case Test.IndenterType
                                Case "Berkovich", "Knoop", "Vickers", "Cube", "Cone", "Cube45", "Power"
                                    ' For example, eta = 0.75, Pmax = 10, dP/dh = 0.2 and beta = 1
                                    ' give alpha* = 37.5, so hmax = 150 gives hc = 112.5. Dividing
                                    ' alpha* by eta/m (eta/2 unless a static power fit supplied m)
                                    ' gives the recovery 37.5 / 0.375 = 100, so hr = 50. A zero
                                    ' slope leaves hc at 0.
                                    If sngdPdh <> 0 Then
                                        sngAlphaStar = (Test.Indenter_Eta * sngMaximumLoad) / (sngdPdh / Test.Indenter_Beta)
                                        sngHc = sngMaximumDepth - sngAlphaStar
                                        If Test.Analysis_UnloadMethod = "Power" And Test.Analysis_Type = "Static" Then
                                            'find hr using m
                                            sngMaximumDisplacement = sngAlphaStar / (Test.Indenter_Eta / sngUnloadIndex)
                                        Else
                                            sngMaximumDisplacement = sngAlphaStar / (Test.Indenter_Eta / 2)
                                        End If
                                        sngMaxDisplacement = sngMaximumDepth - sngMaximumDisplacement
                                    Else
                                        sngHc = 0
                                    End If
                                Case "Sphere"
                                    ' Same hc formula. hr sits as far below hc as hmax lies above
                                    ' it (2 hc - hmax), and the recovery is hmax - hr.
                                    sngAlphaStar = (Test.Indenter_Eta * sngMaximumLoad) / (sngdPdh / Test.Indenter_Beta)
                                    sngHc = sngMaximumDepth - sngAlphaStar
                                    sngMaxDisplacement = 2 * sngHc - sngMaximumDepth
                                    sngMaximumDisplacement = sngMaximumDepth - sngMaxDisplacement
                                Case "Punch", "Pressure"
                                    ' hc and alpha* are both set to hmax. The recovery is eta Pmax
                                    ' beta / (dP/dh), and hr is hmax minus that recovery.
                                    sngMaximumDisplacement = (Test.Indenter_Eta * sngMaximumLoad) / (sngdPdh / Test.Indenter_Beta)
                                    sngAlphaStar = sngMaximumDepth
                                    sngHc = sngMaximumDepth
                                    sngMaxDisplacement = sngMaximumDepth - sngMaximumDisplacement
                                Case Else
                                    sngMaximumDisplacement = 0
                                    sngAlphaStar = 0
                                    sngHc = 0
                                    sngMaxDisplacement = 0
                            End Select

                            'stop the -ve cases!
                            If sngMaxDisplacement < 0 Then sngMaxDisplacement = 0
                            ' After negative hr is clamped to 0, a non-positive hc for the sharp
                            ' and spherical shapes is logged with its slope, and both hc and hr
                            ' are zeroed. Punch and Pressure are left out because their hc equals
                            ' hmax.
                            If sngHc <= 0 And (Test.IndenterType = "Berkovich" Or Test.IndenterType = "Knoop" Or Test.IndenterType = "Vickers" Or Test.IndenterType = "Cube" Or Test.IndenterType = "Cone" Or Test.IndenterType = "Cube45" Or Test.IndenterType = "Sphere") Then
                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " hc equal to or less than zero at increment " & VB6.Format(intCurrentIncrement, "###") & " for dP/dh " & VB6.Format(sngdPdh, "00.000") & vbCrLf
                                sngHc = 0
                                sngMaxDisplacement = 0
                            End If
                        End If

                        'Calculate Unloading point for Static tests only
                        If Test.Analysis_Type = "Static" And Test.Analysis_UnloadMethod = "Single" Then
                            ' The second point (Ps, hs) is the row lngUnloadPoints after the
                            ' current one. Assuming P proportional to (h - hr)^m, hr = (hs r -
                            ' ht)/(r - 1) with r = (Pt/Ps)^(1/m); 1/m is 0.5 for sharp shapes, 2/3
                            ' for spheres and 1 for punches.
                            If Mid(garrReadData(0, lngUnloadLHS + lngUnloadPoints), 1, 9) = "Unloading" Then
                                sngLoad = garrReadData(7, lngUnloadLHS + lngUnloadPoints)
                                sngUnloadDepth = garrReadData(8, lngUnloadLHS + lngUnloadPoints)
                                ' A second point above the row's load is logged and hc is set to
                                ' 0.
                                If sngLoad > sngMaximumLoad Then
                                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " Ps > Pt or Ps < Minimum load at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                                    sngHc = 0
                                Else
                                    Select Case Test.IndenterType
                                        Case "Berkovich", "Knoop", "Vickers", "Cube", "Cone", "Cube45"
                                            ' For example, Pt = 100 and Ps = 25 give r = 2, and hs
                                            ' = 80, ht = 100 give hr = (160 - 100)/1 = 60. With
                                            ' eta = 0.75, hc = 0.625 × 100 + 0.375 × 60 = 85.
                                            sngMaxDisplacement = (sngUnloadDepth * (sngMaximumLoad / sngLoad) ^ 0.5 - sngMaximumDepth) / ((sngMaximumLoad / sngLoad) ^ 0.5 - 1)
                                            If sngMaxDisplacement <= 0 Then
                                                sngMaxDisplacement = 0
                                            End If
                                            sngHc = (1 - Test.Indenter_Eta / 2) * sngMaximumDepth + Test.Indenter_Eta / 2 * sngMaxDisplacement
                                        Case "Sphere"
                                            sngMaxDisplacement = (sngUnloadDepth * (sngMaximumLoad / sngLoad) ^ (2 / 3) - sngMaximumDepth) / ((sngMaximumLoad / sngLoad) ^ (2 / 3) - 1)
                                            ' For spheres, hc is the midpoint of hmax and hr.
                                            sngHc = (sngMaximumDepth + sngMaxDisplacement) / 2
                                        Case "Punch"
                                            ' Punch leaves hc at 0, so a positive hr is then
                                            ' reported as hc ≤ 0 and both values are zeroed.
                                            sngMaxDisplacement = (sngUnloadDepth * (sngMaximumLoad / sngLoad) - sngMaximumDepth) / (sngMaximumLoad / sngLoad - 1)
                                            sngHc = 0
                                        Case Else
                                            sngMaxDisplacement = 0
                                            sngHc = 0
                                    End Select

                                    If sngMaxDisplacement <= 0 Then
                                        State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " hr " & VB6.Format(sngMaxDisplacement, "#0.000") & " equal to or less than zero at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                                    Else
                                        If sngHc <= 0 Then
                                            State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " hc " & VB6.Format(sngHc, "#0.000") & " equal to or less than zero at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                                            sngHc = 0
                                            sngMaxDisplacement = 0
                                        End If
                                    End If
                                    ' The slope is back-calculated from hc so later stages have
                                    ' one. Continuing the example, alpha* = 100 - 85 = 15 and
                                    ' dP/dh = 0.75 × 100 / 15 = 5.
                                    sngMaximumDisplacement = sngMaximumDepth - sngMaxDisplacement
                                    sngAlphaStar = sngMaximumDepth - sngHc
                                    sngdPdh = (Test.Indenter_Eta * sngMaximumLoad) / sngAlphaStar
                                End If
                            Else
                                ' A missing unloading point is reported in both lists, but the
                                ' flag is not set, so the row continues with hc at 0.
                                State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " No matching unload data point at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " No matching unload data point at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                            End If
                        End If

                        ' A non-positive fitted slope is reported as possible creep but does not
                        ' set the flag, so the row still reaches the area stage.
                        If sngdPdh <= 0 And gblProcessCancelled = False And Test.Analysis_UnloadMethod <> "Single" Then
                            State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " dPdh<=0, possible creep behaviour at increment:" & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                        End If
                    End If

                    If gblProcessCancelled = False Then
                        ' The area and property stage runs for Loading, Maximum and Partial Max
                        ' rows.
                        If Mid(garrReadData(0, lngUnloadLHS), 1, 7) = "Loading" Or Mid(garrReadData(0, lngUnloadLHS), 1, 7) = "Maximum" Or Mid(garrReadData(0, lngUnloadLHS), 1, 11) = "Partial Max" Then
                            ' A missing area-function file turns the A/Ai correction off in Test,
                            ' so later rows skip both this warning and the correction.
                            If Test.AreaFunctionFile = "" And Test.Analysis_AonAiEnable = True Then
                                State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Warning. ContactArea correction file not found." & vbCrLf
                                Test.Analysis_AonAiEnable = False
                            End If
                            If Test.Analysis_AonAiEnable And Test.AreaFunctionFile <> "" And Test.Analysis_Truncation = False Then
                                ' The correction applies only when the third column title of
                                ' garrAreaFunction begins with A/Ai; ProbeCalibrationFactor then
                                ' gives the area ratio at this hc. Any other title gives a ratio
                                ' of 1 and turns the correction off. Truncation mode also keeps
                                ' the ratio at 1.
                                If Mid(garrAreaFunction(2, 0), 1, 4) = "A/Ai" Then
                                    sngAlphaActual = ProbeCalibrationFactor(sngHc)
                                Else
                                    State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Warning. ContactArea correction A/Ai not applied, invalid file type." & vbCrLf
                                    sngAlphaActual = 1
                                    Test.Analysis_AonAiEnable = False
                                End If
                            Else
                                sngAlphaActual = 1
                            End If

                            ' A ratio other than 1 scales the equivalent geometry. A sphere radius
                            ' scales by the square of the ratio and a punch radius is unchanged.
                            ' For other shapes, tan of the equivalent cone angle scales by the
                            ' square root of the ratio, so cone area scales by the ratio: a 45°
                            ' cone with ratio 4 gives atan(sqrt(4)) = 63.43°. For spheres and
                            ' punches, Test.IndenterAngle serves as a radius.
                            If sngAlphaActual <> 1 Then
                                Select Case Test.IndenterType 'find equivalent alpha
                                    Case "Sphere"
                                        sngRadiusEquivalent = Test.IndenterAngle * (sngAlphaActual ^ 2)
                                    Case "Punch", "Pressure"
                                        'no alpha equivalent for Punch
                                        sngRadiusEquivalent = Test.IndenterAngle
                                    Case Else
                                        sngAlphaEquivalent = Math.Atan(Math.Sqrt(sngAlphaActual * Math.Tan(Math.PI / 180 * EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)) ^ 2)) * 360 / 2 / Math.PI
                                End Select
                            Else
                                Select Case Test.IndenterType 'find equivalent alpha
                                    Case "Sphere"
                                        sngRadiusEquivalent = Test.IndenterAngle
                                    Case "Punch", "Pressure"
                                        'no alpha equivalent for Punch
                                        sngRadiusEquivalent = Test.IndenterAngle
                                    Case Else
                                        sngAlphaEquivalent = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)
                                End Select
                            End If

                            ' Properties need a positive hc, except for Spring, which enters
                            ' regardless.
                            If sngHc > 0 Or Test.IndenterType = "Spring" Then

                                Select Case Test.IndenterType

                                    Case "Sphere"
                                        ' The area is the cap area 2 pi R hc times the ratio. E* =
                                        ' (S/beta)(sqrt(pi)/2)/sqrt(A), which makes IndicesArea
                                        ' equal sqrt(A/pi). For example, R = 10 and hc = 1 give A
                                        ' ≈ 62.83 and a = sqrt(20) ≈ 4.47.
                                        If sngMaximumDisplacement <> 0 Then
                                            sngProjectedArea = sngAlphaActual * Math.PI * (2 * Test.IndenterAngle * sngHc)
                                            sngHardness = sngMaximumLoad / sngProjectedArea
                                            sngEStar = sngdPdh / Test.Indenter_Beta * (Math.Sqrt(Math.PI) / 2) * (1 / Math.Sqrt(sngProjectedArea))
                                            IndicesArea = sngdPdh / Test.Indenter_Beta / (2 * sngEStar)
                                            ' With hr > 0, the residual radius is a^2/(2 hr) and
                                            ' the effective indenter radius is 1/(1/R - 1/Rr). For
                                            ' example, a^2 = 20 and hr = 0.5 give Rr = 20, and R =
                                            ' 10 then gives 20. With hr = 0, the nominal radius is
                                            ' kept.
                                            If sngMaxDisplacement > 0 Then
                                                sngBetaSphere = IndicesArea ^ 2 / (2 * sngMaxDisplacement)
                                                IndenterAngleReal = 1 / (1 / Test.IndenterAngle - 1 / sngBetaSphere)
                                            Else
                                                IndenterAngleReal = Test.IndenterAngle
                                                sngBetaSphere = 0
                                            End If
                                            ' A/(2 pi R) is hc times the ratio, so with a ratio of
                                            ' 1 adding alpha* gives back hmax.
                                            sngMaxTestDisplacement = sngProjectedArea / (2 * Math.PI * Test.IndenterAngle) + sngAlphaStar
                                            sngVickersHardness = 0
                                            sngMartensHardness = 0
                                        Else
                                            ' A zero recovery logs a zero-area message in both
                                            ' lists and zeroes hc.
                                            State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " Zero value of contact ContactArea has been calculated at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                                            State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " Zero value of contact ContactArea has been calculated at increment " & VB6.Format(intCurrentIncrement, "###") & " hc: " & VB6.Format(sngHc, "#0.0000") & vbCrLf
                                            IndenterAngleReal = REAngle
                                            sngBetaSphere = 0
                                            sngHc = 0
                                            sngVickersHardness = 0
                                            sngMartensHardness = 0
                                        End If
                                    Case "Berkovich", "Vickers", "Cube", "Cone", "Knoop", "Cube45", "Power"
                                        ' The geometry factor from IndenterFactor is stored on
                                        ' Test before the area is computed.
                                        Test.IndenterGeometryFactor = IndenterFactor(Test.IndenterType)
                                        If sngHc <> 0 And sngAlphaActual > 0 Then
                                            sngProjectedArea = sngAlphaActual * ProjectedArea(Test.IndenterType, Test.IndenterAngle, sngHc)
                                            sngHardness = sngMaximumLoad / sngProjectedArea
                                            If Test.IndenterType = "Knoop" Then
                                                ' Pmax / H equals A, so this is the half-angle of a
                                                ' cone whose Cone factor gives area A at depth hc
                                                ' once the ratio is divided out. 360/2/pi converts
                                                ' radians to degrees.
                                                sngErfangle = Math.Atan(Math.Sqrt(sngMaximumLoad / (IndenterFactor("Cone") * sngHardness * sngHc ^ 2) * 1 / sngAlphaActual)) * 360 / 2 / Math.PI
                                                sngErf = (1 - 3.1995 * Test.SpecimenHardness / Test.SpecimenElasticModulus) * 100
                                            End If
                                            ' Same E* and contact-radius relations as for spheres,
                                            ' giving a = sqrt(A/pi).
                                            sngEStar = sngdPdh / Test.Indenter_Beta * Math.Sqrt(Math.PI) / (2 * Math.Sqrt(sngProjectedArea))
                                            IndicesArea = sngdPdh / Test.Indenter_Beta / (2 * sngEStar)
                                            sngAlphaStarAngle = Math.Atan(Math.PI / 2 * IndicesArea ^ 2 * sngEStar / sngMaximumLoad) * 360 / 2 / Math.PI
                                            If sngMaxDisplacement <> 0 Then
                                                sngBeta = Math.Atan(IndicesArea / sngMaxDisplacement) * 360 / 2 / Math.PI
                                                sngAlphaStarAngle = 90 - (sngBeta - EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType))
                                            Else
                                                sngBeta = 0
                                                sngAlphaStarAngle = 0
                                            End If
                                            ' The area is converted back to a depth as a cone with
                                            ' the indenter's factor and half-angle, and alpha* is
                                            ' added. HV comes from H, and HM from Pmax and this
                                            ' depth.
                                            sngMaxTestDisplacement = Math.Sqrt(sngProjectedArea / (IndenterFactor(Test.IndenterType) * Math.Tan(Test.IndenterAngle * 2 * Math.PI / 360) ^ 2)) + sngAlphaStar
                                            sngVickersHardness = VickersHardness(sngHardness)
                                            sngMartensHardness = MartensHardness(sngMaximumLoad, sngMaxTestDisplacement)
                                        Else
                                            ' Zero hc or a non-positive ratio logs the failure and
                                            ' zeroes every output for the row.
                                            State.Msg_AbortMessage = State.Msg_AbortMessage & strError & " Cannot calculate E and H at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                                            State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & strError & " Cannot calculate E and H at increment " & VB6.Format(intCurrentIncrement, "###") & vbCrLf
                                            sngHc = 0
                                            IndicesArea = 0
                                            sngHardness = 0
                                            sngEStar = 0
                                            sngBeta = 0
                                            sngAlphaStarAngle = 0
                                            sngVickersHardness = 0
                                            sngMartensHardness = 0
                                        End If
                                    Case "Punch"
                                        ' At Maximum rows, or when every increment is unloaded, E*
                                        ' and a come from the slope. On other rows a is the punch
                                        ' radius and E* is not recomputed, so it keeps the last
                                        ' value set.
                                        If garrReadData(0, lngUnloadLHS) = "Maximum" Or Test.AcquisitionUnloadOnIncrements = True Then
                                            sngProjectedArea = sngAlphaActual * ProjectedArea(Test.IndenterType, Test.IndenterAngle, sngHc)
                                            sngEStar = sngdPdh / Test.Indenter_Beta * Math.Sqrt(Math.PI) / (2 * Math.Sqrt(sngProjectedArea))
                                            sngHardness = sngMaximumLoad / sngProjectedArea
                                            IndicesArea = sngdPdh / Test.Indenter_Beta / (2 * sngEStar)
                                        Else
                                            sngProjectedArea = sngAlphaActual * ProjectedArea(Test.IndenterType, Test.IndenterAngle, sngHc)
                                            IndicesArea = Test.IndenterAngle
                                            sngHardness = sngMaximumLoad / sngProjectedArea
                                        End If
                                        sngVickersHardness = 0
                                        sngMartensHardness = 0
                                    Case "Pressure"
                                        sngProjectedArea = sngAlphaActual * ProjectedArea(Test.IndenterType, Test.IndenterAngle, sngHc)
                                        ' For example, A = 4 pi and S/beta = 8 give E* = 16/(2 pi)
                                        ' ≈ 2.546 and a = 8 × (2/pi) / 2.546 = 2, which matches
                                        ' sqrt(A/pi).
                                        sngEStar = sngdPdh / Test.Indenter_Beta * (2 / Math.Sqrt(Math.PI * sngProjectedArea))
                                        sngHardness = sngMaximumLoad / sngProjectedArea
                                        IndicesArea = sngdPdh / Test.Indenter_Beta * 2 / Math.PI / sngEStar
                                        sngVickersHardness = 0
                                        sngMartensHardness = 0
                                    ' Cantilever sets nothing here; Spring zeroes E*. Any other
                                    ' type takes E* as the slope times the specimen modulus.
                                    Case "Cantilever"
                                    Case "Spring"
                                        sngEStar = 0
                                    Case Else
                                        sngEStar = sngdPdh * Test.SpecimenElasticModulus
                                End Select
                            Else
                                ' A non-positive hc zeroes the slope and the contact results.
                                sngdPdh = 0
                                IndicesArea = 0
                                sngHardness = 0
                                sngEStar = 0
                                IndenterAngleReal = 0
                                sngHc = 0
                            End If
                        End If
                    End If

                    If gblProcessCancelled = False Then
                        ' Maximum rows feed Test and the header record: field 7 is hr, 10 is the
                        ' True marker, 14 is m, 17 is A and 19 is the area ratio.
                        If garrReadData(0, lngUnloadLHS) = "Maximum" And Test.IndenterType <> "Spring" Then
                            Test.Analysis_dPdh = sngdPdh 'output to test files
                            Test.Analysis_AonAi = sngAlphaActual
                            Test.Analysis_hp = sngHc
                            Test.Analysis_hr = sngMaxDisplacement
                            Test.Analysis_EStar = sngEStar
                            Test.Analysis_UnloadIndex = sngUnloadIndex
                            Test.Analysis_ContactRadius = IndicesArea
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), sngMaxDisplacement, 7, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "True", 10, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), sngUnloadIndex, 14, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), sngA, 17, ";")
                            ' Field 18 records the method and the share of unloading rows used;
                            ' for example, 10 of 40 gives Linear/25%.
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.Analysis_UnloadMethod & "/" & VB6.Format(lngUnloadPoints / intNumberOfUnloads * 100, "###0") & "%", 18, ";")
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), sngAlphaActual, 19, ";")
                        End If

                        'for spring calibration files
                        If garrReadData(0, lngUnloadLHS) = "Maximum" And Test.IndenterType = "Spring" Then
                            ' For Spring, the slope times Test.ProbeGaugeFactorReal becomes
                            ' CreepE1, and the other creep terms are zeroed.
                            Test.CreepE1 = sngdPdh * Test.ProbeGaugeFactorReal
                            Test.CreepE2 = 0
                            Test.CreepViscosity1 = 0
                            Test.CreepViscosity2 = 0
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "True", 10, ";")
                        End If

                        ' Zero or non-positive results are written as a single space, so the cell
                        ' shows blank rather than 0. Column 10 holds hc, 11 the contact radius, 12
                        ' dP/dh and 14 hardness.
                        If sngHc <> 0 Then
                            garrReadData(10, lngUnloadLHS) = sngHc
                        Else
                            garrReadData(10, lngUnloadLHS) = " "
                        End If
                        Select Case Test.IndenterType
                            Case "Sphere"
                                ' For spheres, column 11 holds a over R times the ratio squared,
                                ' recomputed here for every row; with a zero radius it holds a
                                ' itself.
                                If Test.IndenterAngle <> 0 Then
                                    sngRadiusEquivalent = Test.IndenterAngle * (sngAlphaActual ^ 2)
                                    garrReadData(11, lngUnloadLHS) = (IndicesArea / sngRadiusEquivalent)
                                Else
                                    garrReadData(11, lngUnloadLHS) = IndicesArea
                                End If
                            Case "Spring"
                                garrReadData(11, lngUnloadLHS) = " "
                            Case Else
                                garrReadData(11, lngUnloadLHS) = IndicesArea
                        End Select
                        If sngdPdh > 0 Then
                            garrReadData(12, lngUnloadLHS) = sngdPdh
                        Else
                            garrReadData(12, lngUnloadLHS) = " "
                        End If

                        If Test.IndenterType <> "Spring" Then
                            If sngHardness > 0 Then
                                garrReadData(14, lngUnloadLHS) = sngHardness
                            Else
                                garrReadData(14, lngUnloadLHS) = " "
                            End If
                        End If

                        ' Spring rows blank the property columns, put slope times gauge factor in
                        ' column 20, and still title columns 27 and 28.
                        If Test.IndenterType = "Spring" Then
                            'for spring calibration file
                            garrReadData(13, lngUnloadLHS) = " "
                            garrReadData(17, lngUnloadLHS) = " "
                            garrReadData(20, lngUnloadLHS) = sngdPdh * Test.ProbeGaugeFactorReal
                            garrReadData(21, lngUnloadLHS) = " "
                            garrReadData(22, lngUnloadLHS) = " "
                            garrReadData(23, lngUnloadLHS) = " "
                            garrReadData(27, 0) = "HV"
                            garrReadData(28, 0) = "HM"
                            garrReadData(27, lngUnloadLHS) = " "
                            garrReadData(28, lngUnloadLHS) = " "
                        Else
                            If sngEStar > 0 Then
                                garrReadData(13, lngUnloadLHS) = sngEStar
                                ' Column 17 is filled only when both Poisson's ratios and the
                                ' indenter modulus are numeric. It multiplies SpecimenModulus for
                                ' this E* by (1 - nu_s^2).
                                If IsNumeric(Test.SpecimenPoissonsRatio) And IsNumeric(Test.IndenterPoissonsRatio) And IsNumeric(Test.IndenterModulus) Then
                                    garrReadData(17, lngUnloadLHS) = (1 - Test.SpecimenPoissonsRatio ^ 2) * SpecimenModulus(garrReadData(13, lngUnloadLHS), Test.IndenterModulus, Test.IndenterPoissonsRatio)
                                Else
                                    garrReadData(17, lngUnloadLHS) = " "
                                End If
                            Else
                                garrReadData(13, lngUnloadLHS) = " "
                                garrReadData(17, lngUnloadLHS) = " "
                            End If
                            ' Column 26 holds the depth rebuilt from the area, which keeps its
                            ' last value on rows that do not recompute it.
                            garrReadData(26, lngUnloadLHS) = sngMaxTestDisplacement
                            garrReadData(27, 0) = "HV"
                            garrReadData(28, 0) = "HM"
                            garrReadData(27, lngUnloadLHS) = sngVickersHardness
                            garrReadData(28, lngUnloadLHS) = sngMartensHardness
                        End If
                    End If

                    If gblProcessCancelled = False Then
                        ' The summary is built only at Maximum rows. Single adds just its name,
                        ' each fit adds its slope and coefficients, and for Power the C line shows
                        ' A and N shows lngIterations - 1.
                        If garrReadData(0, lngUnloadLHS) = "Maximum" Then
                            frmData.txtData.Text = frmData.txtData.Text & Test.Analysis_UnloadMethod
                            If Test.Analysis_UnloadMethod = "Linear" Then
                                frmData.txtData.Text = frmData.txtData.Text & "** dPdh " & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " dPdh (U): " & VB6.Format(sngdPdh, "#0.0000") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " B: " & VB6.Format(sngB, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " C: " & VB6.Format(sngC, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(sngR, "0.0###") & vbCrLf
                            End If

                            If Test.Analysis_UnloadMethod = "Power" Then
                                frmData.txtData.Text = frmData.txtData.Text & "** dPdh " & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " dPdh (U): " & VB6.Format(sngdPdh, "#0.0000") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " C: " & VB6.Format(sngA, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " hr: " & VB6.Format(sngMaxDisplacement, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " m: " & VB6.Format(sngUnloadIndex, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " N: " & VB6.Format(lngIterations - 1, "##0") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(sngR, "0.0###") & vbCrLf
                            End If

                            If Test.Analysis_UnloadMethod = "Poly2" Then
                                frmData.txtData.Text = frmData.txtData.Text & "** dPdh " & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " dPdh (U): " & VB6.Format(sngdPdh, "#0.0000") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " A: " & VB6.Format(sngA, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " B: " & VB6.Format(sngB, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " C: " & VB6.Format(sngC, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " hr: " & VB6.Format(sngMaxDisplacement, "0.0###") & vbCrLf
                                frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(sngR, "0.0###") & vbCrLf
                            End If

                            ' Geometry lines follow the fit lines; Spring adds none.
                            Select Case Test.IndenterType
                                Case "Sphere"
                                    frmData.txtData.Text = frmData.txtData.Text & " A/Ai: " & VB6.Format(sngAlphaActual, "##0.00") & vbCrLf
                                    frmData.txtData.Text = frmData.txtData.Text & " R: " & VB6.Format(sngRadiusEquivalent, "##0.00") & vbCrLf
                                Case "Knoop"
                                    frmData.txtData.Text = frmData.txtData.Text & " A/Ai: " & VB6.Format(sngAlphaActual, "##0.00") & vbCrLf
                                    frmData.txtData.Text = frmData.txtData.Text & "** Knoop " & vbCrLf
                                    frmData.txtData.Text = frmData.txtData.Text & " erf: " & VB6.Format(sngErf, "##0.0#") & "%" & vbCrLf
                                    frmData.txtData.Text = frmData.txtData.Text & " aeq: " & VB6.Format(sngErfangle, "##0.0#") & " deg" & vbCrLf
                                Case "Spring"
                                Case Else
                                    frmData.txtData.Text = frmData.txtData.Text & " A/Ai: " & VB6.Format(sngAlphaActual, "##0.00") & vbCrLf
                                    frmData.txtData.Text = frmData.txtData.Text & " alpha :" & VB6.Format(sngAlphaEquivalent, "##0.00") & vbCrLf
                                    frmData.txtData.Text = frmData.txtData.Text & " alpha*: " & VB6.Format(sngAlphaStarAngle, "##0.00") & vbCrLf
                            End Select
                        End If

                        If gblProcessCancelled = False Then
                            ' Only fitted methods are plotted, so Single never triggers
                            ' PrintFittedData.
                            If Animate = True And Test.Analysis_UnloadMethod <> "Single" Then
                                Call PrintFittedData(State.PlotCurrent)
                            End If
                        End If
                    End If
                End If

                ' Lets pending window messages run between rows.
                Application.DoEvents()

                ' The flag is checked after DoEvents, so a cancellation raised by this row's
                ' stages or during that call ends the loop.
                If gblProcessCancelled = True Then Exit For
            Next lngUnloadLHS

            'Save loading and unloading work to the maximum load row
            If gblProcessCancelled = False Then
                ' The final totals go to the first Maximum row, which may replace what the per-row
                ' step wrote there. They also become Test.Analysis_Up (total minus elastic) and
                ' Test.Analysis_Ue. This is the only place the result becomes True.
                If sngMaximumRow <> 0 Then
                    garrReadData(18, sngMaximumRow) = sngTotalWork - sngElasticWork
                    garrReadData(19, sngMaximumRow) = sngElasticWork
                    Test.Analysis_Up = sngTotalWork - sngElasticWork
                    Test.Analysis_Ue = sngElasticWork
                    AnalyseUnload = True
                End If
            End If

        End If

        ' The flag is cleared on the way out, so callers learn the outcome from the return value
        ' and the State messages.
        gblProcessCancelled = False

        Exit Function

vbErrorHandler:
        ' The value ProcessError returns decides recovery: 5 skips the failing statement with
        ' Resume Next, and any other value re-runs it with Resume.
        If ProcessError(Err.Number, Err.Description, Err.Source, "analysing data") = 5 Then
            Resume Next
        End If
        Resume

    End Function


End Module
