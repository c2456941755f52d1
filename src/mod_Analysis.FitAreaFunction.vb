' Fits a calibration curve of A/Ai against the values in row 1 of the shared garrAreaFunction
' table, by the method named in FittingMethod, and writes the fitted or smoothed values into row
' 3. Data points sit in columns 1 to N, and column 0 holds text headers. Points are copied into
' the shared garrAnalysisData buffer, which is handed to the regression routines in mod_Utilities,
' and the fitted row is copied back afterwards. The global gblProcessCancelled is cleared on
' entry, used to veto success, and cleared again before return. Verbose controls message boxes and
' echoing the coefficients to frmData; errors are always appended to State.Msg_ErrorsNoted.
Option Strict Off
Option Explicit On

Imports usrCircularTimer.CircularTimerControl
Imports NationalInstruments.DAQmx
Partial Module mod_Analysis

#Region "Area Function"
    Public Function FitAreaFunction(ByRef FittingMethod As String, ByRef Verbose As Boolean) As Boolean
        'Performs area function calibration
        '09/21/07 Changed to Spline
        Dim Answer As String
        Dim AreaPowConstants() As Single
        Dim AreaExpConstants() As Single
        Dim tmpMinIps As Single
        Dim tmpMaxIps As Single
        Dim Count, P As Integer
        Dim Indent As Integer
        Dim UseStartWith As Boolean
        Dim IterationCount As Integer
        Dim ModulusComposite As Single
        Dim lngCnt As Integer
        Dim Truncation As Single
        Dim sngAvg As Single
        Dim HC As Single
        Dim NumTerms As Integer
        Dim TargetSlope As Single
        Dim C1, C2, C3, C4, C5 As Single
        Dim dblAci As Double
        Dim RSquared As Single
        Dim dblAreal As Double
        Dim dblAarr As Double
        tmpMinIps = 0
        HC = 0
        dblAci = 0
        TargetSlope = 0
        sngAvg = 0
        Truncation = 0
        NumTerms = 0
        ModulusComposite = 0
        Indent = 0
        Truncation = 0
        RSquared = 0
        C1 = 0
        C2 = 0
        C3 = 0
        C4 = 0
        C5 = 0
        ' The handler is armed only after the locals are zeroed. Any runtime error from here on
        ' goes to ProcessError, whose return value decides between skipping or retrying the
        ' failing line.
        On Error GoTo ErrorHandler
        ' Starts pessimistic and becomes True only at the end, when no branch set
        ' gblProcessCancelled.
        FitAreaFunction = False
        gblProcessCancelled = False
        ' Gives AreaPowConstants a valid bound even for methods that never resize it, such as the
        ' moving averages and Case Else.
        ReDim AreaPowConstants(0)
        ' Column 0 is the header column, so at least two data columns are required: N = 5 passes,
        ' while a table with one point (UBound 1) goes to the "no data" branch.
        If UBound(garrAreaFunction, 2) > 1 Then
            ' Three rows, for row 1, the measured A/Ai in row 2, and the row 3 values of
            ' garrAreaFunction, indexed by the same column numbers. Column 0 stays unused.
            ReDim garrAnalysisData(2, UBound(garrAreaFunction, 2))
            For Count = 1 To UBound(garrAreaFunction, 2)
                ' CSng is needed because garrAreaFunction also stores text (see the "A/Ai(Fitted)"
                ' header written below), so its cells are not typed as numbers.
                garrAnalysisData(0, Count) = CSng(garrAreaFunction(1, Count))
                garrAnalysisData(1, Count) = CSng(garrAreaFunction(2, Count))
                garrAnalysisData(2, Count) = CSng(garrAreaFunction(3, Count))
            Next Count
            Select Case FittingMethod
                Case "Linear"
                    ReDim AreaPowConstants(1)
                    ' After the call, slope and intercept are read from indices 1 and 0. Row 2 of
                    ' garrAnalysisData is then copied into row 3 of the table, the same hand-back
                    ' pattern every regression branch uses.
                    Call mod_Utilities.LinearRegression(garrAnalysisData, AreaPowConstants, RSquared, "None")
                    TargetSlope = AreaPowConstants(1)
                    HC = AreaPowConstants(0)
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                    Next Count
                Case "3 point", "5 point", "7 point"
                    ' The window width is the leading digit of the method name, for example "5
                    ' point" gives 5.
                    Indent = Val(Mid(FittingMethod, 1, 1))
                    ' Strictly more points than the window are needed: with "3 point", N = 3 is
                    ' rejected and N = 4 is accepted.
                    If UBound(garrAreaFunction, 2) > Indent Then
                        For Count = 1 To UBound(garrAreaFunction, 2)
                            ' Seeds row 3 with the raw values so the end points, which the centred
                            ' window cannot cover, keep their measured A/Ai.
                            garrAreaFunction(3, Count) = garrAreaFunction(2, Count)
                        Next Count
                        ' Since the width is odd, (Indent - 1) / 2 is an exact half-width. For
                        ' width 3 and N = 6, P runs 2 to 5, and each value is the mean of columns
                        ' P-1, P and P+1.
                        For P = CInt(((Indent - 1) / 2 + 1)) To CInt(UBound(garrAreaFunction, 2) - (Indent - 1) / 2)
                            garrAreaFunction(3, P) = 0
                            sngAvg = 0
                            For Count = CInt(P - (Indent - 1) / 2) To CInt(P + (Indent - 1) / 2)
                                If Count > UBound(garrAreaFunction, 2) Then Exit For
                                garrAreaFunction(3, P) = garrAreaFunction(3, P) + garrAreaFunction(2, Count)
                                sngAvg = sngAvg + 1
                            Next Count
                            ' sngAvg counts the points actually summed, so the divisor stays
                            ' correct if the Exit For guard ever shortens a window.
                            garrAreaFunction(3, P) = garrAreaFunction(3, P) / sngAvg
                        Next P
                    Else
                        If Verbose = True Then
                            DisplayMessage("Not enough data points for " & vbCrLf & Format(Indent, "#0") & " point averaging.", vbOKOnly, "Attention")
                        End If
                        State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Not enough data points for " & vbCrLf & Format(Indent, "#0") & " point averaging." & vbCrLf
                        ' Setting the flag stops the success step below. It is cleared again
                        ' before the function exits.
                        gblProcessCancelled = True
                    End If
                Case "Poly2"
                    'psuedo 2nd order polynomial C1*hp^2 + C2*hp + C0
                    ReDim AreaPowConstants(2)
                    ' Three coefficients are returned. Index 2 goes to C3, index 1 to TargetSlope
                    ' and index 0 to HC; these are the names under which the display section
                    ' prints them.
                    Call mod_Utilities.PolyRegression(garrAnalysisData, AreaPowConstants, RSquared, "None")
                    C3 = AreaPowConstants(2)
                    TargetSlope = AreaPowConstants(1)
                    HC = AreaPowConstants(0)
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                    Next Count
                Case "Poly3"
                    ReDim AreaPowConstants(3)
                    Call mod_Utilities.PolyRegression(garrAnalysisData, AreaPowConstants, RSquared, "None")
                    C4 = AreaPowConstants(3)
                    C3 = AreaPowConstants(2)
                    TargetSlope = AreaPowConstants(1)
                    HC = AreaPowConstants(0)
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                    Next Count
                Case "Poly4"
                    ReDim AreaPowConstants(4)
                    Call mod_Utilities.PolyRegression(garrAnalysisData, AreaPowConstants, RSquared, "None")
                    C5 = AreaPowConstants(4)
                    C4 = AreaPowConstants(3)
                    C3 = AreaPowConstants(2)
                    TargetSlope = AreaPowConstants(1)
                    HC = AreaPowConstants(0)
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                    Next Count
                Case "Exponential"
                    ReDim AreaPowConstants(1)
                    ' The coefficient order is the reverse of the Linear case: index 1 goes to HC
                    ' and index 0 to TargetSlope.
                    Call mod_Utilities.ExponentialRegression(garrAnalysisData, AreaPowConstants, RSquared)
                    HC = AreaPowConstants(1)
                    TargetSlope = AreaPowConstants(0)
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                    Next Count
                Case "Spline"
                    ' The spline takes one coefficient slot per data column, so AreaPowConstants
                    ' is sized to N instead of a fixed term count.
                    ReDim AreaPowConstants(UBound(garrAnalysisData, 2))
                    Call mod_Utilities.CubicSpline(garrAnalysisData, AreaPowConstants, 1)
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                    Next
                Case "MultiLinear"
                    'Determine the appropriate indenter type to frame request:
                    If Test.IndenterType = "Sphere" Then
                        ' The prompt text differs by indenter type only. The term count itself is
                        ' read the same way in both cases.
                        Answer = InputBox("Multilinear: A/Ai = C1hp+C2hp^(1/2)+C3hp^(1/4)...Cnhp^(2^(2-n)-2) ", "Enter the number of terms (n):")
                    Else
                        Answer = InputBox("Multilinear: A/Ai = C1hp^2+C2hp+C3hp^(1/2)+C4hp^(1/4)...Cnhp^(2^(2-n)-1) ", "Enter the number of terms (n):")
                    End If
                    ' Val returns 0 for an empty or non-numeric reply, which sends control to the
                    ' empty branch below. Row 3 is then left unchanged, but the function still
                    ' reports success.
                    NumTerms = Val(Answer)
                    If NumTerms > 0 Then
                        'Fill area function with all zeros:
                        ReDim AreaPowConstants(NumTerms - 1)
                        If Test.IndenterType = "Sphere" Then
                            ' The second argument is 1 for a sphere and 2 otherwise, matching the
                            ' two series shown in the prompt above.
                            Call mod_Utilities.MultilinearRegression(garrAnalysisData, 1, AreaPowConstants)
                        Else
                            Call mod_Utilities.MultilinearRegression(garrAnalysisData, 2, AreaPowConstants)
                        End If
                        For Count = 1 To UBound(garrAreaFunction, 2)
                            garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                        Next
                    Else
                        '**** User didn't enter value for number of terms;
                        'Leave area function blank, revert to tip area calibration.
                    End If
                Case "Power"
                    ReDim AreaPowConstants(4)
                    Dim b(4) As Single
                    Dim p1(4) As Single
                    Dim dp(4) As Single
                    If Test.IndenterType = "Sphere" Then
                        ' The multilinear result serves as the coefficient array passed into the
                        ' non-linear fit below, which receives it by the same variable.
                        Call mod_Utilities.MultilinearRegression(garrAnalysisData, 1, AreaPowConstants)
                    Else
                        Call mod_Utilities.MultilinearRegression(garrAnalysisData, 2, AreaPowConstants)
                    End If
                    ' These three arrays of five values (b, p1 and dp) feed NonLinearRegression
                    ' together with the 0.05 argument and the 1000-iteration limit. The regression
                    ' routine receives them as passed, and they are not read again in this
                    ' function.
                    b(0) = 0.3
                    b(1) = 0.3
                    b(2) = 0.3
                    b(3) = 0.3
                    b(4) = 0.3
                    p1(0) = 0
                    p1(1) = 1
                    p1(2) = 2
                    p1(3) = 3
                    p1(4) = 4
                    dp(0) = 1
                    dp(1) = 1
                    dp(2) = 1
                    dp(3) = 1
                    dp(4) = 1 'step per iteration
                    IterationCount = 1000
                    RSquared = 0
                    If Test.IndenterType = "Sphere" Then
                        ' The mode argument is 3 for a sphere and 2 for every other indenter type,
                        ' unlike the 1/2 pair used in the multilinear calls.
                        Call mod_Utilities.NonLinearRegression(garrAnalysisData, 3, AreaPowConstants, b, p1, dp, 0.05, IterationCount, RSquared, "None", True)
                    Else
                        Call mod_Utilities.NonLinearRegression(garrAnalysisData, 2, AreaPowConstants, b, p1, dp, 0.05, IterationCount, RSquared, "None", True)
                    End If
                    ' A cancel flag raised inside NonLinearRegression is reported as a matrix
                    ' inversion problem. Clearing it here means row 3 is not updated, yet the
                    ' function still labels the row as fitted and returns True.
                    If gblProcessCancelled = True Then
                        If Verbose = True Then
                            DisplayMessage("Having trouble inverting matrix.", 0, "Error")
                        End If
                        State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Having trouble inverting matrix." & vbCrLf
                        gblProcessCancelled = False
                    Else
                        For Count = 1 To UBound(garrAreaFunction, 2)
                            garrAreaFunction(3, Count) = garrAnalysisData(2, Count)
                        Next Count
                    End If
                Case "Truncation"
                    ' ModulusComposite is computed here but not read again within this function.
                    ModulusComposite = mod_Utilities.CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
                    'Convert Pmax to projected area
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAnalysisData(0, Count) = CSng(garrAreaFunction(1, Count))
                        ' The regression for this method runs on row 1 against row 4 of the table,
                        ' not on the A/Ai values, and the third row is zeroed.
                        garrAnalysisData(1, Count) = CSng(garrAreaFunction(4, Count))
                        garrAnalysisData(2, Count) = CSng(0)
                    Next Count
                    ReDim AreaPowConstants(1)
                    Call mod_Utilities.LinearRegression(garrAnalysisData, AreaPowConstants, RSquared, "None")
                    TargetSlope = AreaPowConstants(1)
                    HC = AreaPowConstants(0)
                    'HC (true contact depth) determined for later use
                    Truncation = HC / TargetSlope
                    dblAci = 0
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        ' The ideal area for the stated indenter geometry at each row 1 value is
                        ' the denominator of the ratio stored in row 3.
                        dblAreal = mod_Utilities.ProjectedArea(Test.IndenterType, Test.IndenterAngle, garrAreaFunction(1, Count))
                        If Test.IndenterType = "Sphere" Then
                            dblAarr = TargetSlope * Math.PI / 4 * (garrAreaFunction(1, Count) + Truncation)
                            dblAci = TargetSlope / 8
                        Else
                            ' For a non-sphere, with slope 2 and Truncation 0.05 at a row 1 value
                            ' of 1.0, dblAarr = 4 * π/4 * 1.05² ≈ 3.46.
                            dblAarr = TargetSlope ^ 2 * Math.PI / 4 * (garrAreaFunction(1, Count) + Truncation) ^ 2
                            ' The value does not depend on Count, so after the loop dblAci holds
                            ' the geometry constant printed as "Geom".
                            dblAci = TargetSlope ^ 2 * Math.PI / 4
                        End If
                        garrAreaFunction(3, Count) = dblAarr / dblAreal
                    Next Count
                    ' Stores the truncation value in field 5 of the ';'-separated header record in
                    ' cell (0,0), so it travels with the table.
                    garrAreaFunction(0, 0) = mod_Utilities.WriteRecord(garrAreaFunction(0, 0), CStr(Truncation), 5, ";")
                Case Else
                    ' An unrecognised method name copies the measured values unchanged into row 3
                    ' and still counts as a successful fit.
                    For Count = 1 To UBound(garrAreaFunction, 2)
                        garrAreaFunction(3, Count) = garrAreaFunction(2, Count)
                    Next Count
            End Select
            If Verbose = True Then
                ' Output is appended only when the data form is already visible, and is never
                ' forced open.
                If frmData.Visible = True Then
                    frmData.txtData.Text = frmData.txtData.Text & "Fitting " & FittingMethod & vbCrLf
                    frmData.txtData.Text = frmData.txtData.Text & "** A/Ai " & vbCrLf
                    Select Case FittingMethod
                        Case "Linear"
                            frmData.txtData.Text = frmData.txtData.Text & " C0: " & Format(TargetSlope, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C1: " & Format(HC, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " R: " & Format(RSquared, "0.0###") & vbCrLf
                        Case "3 point", "5 point", "7 point"
                            'Do nothing
                        Case "Poly2"
                            frmData.txtData.Text = frmData.txtData.Text & " C3: " & Format(C3, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C2: " & Format(TargetSlope, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C1: " & Format(HC, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " R: " & Format(RSquared, "0.0###") & vbCrLf
                        Case "Poly3"
                            frmData.txtData.Text = frmData.txtData.Text & " C4: " & Format(C4, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C3: " & Format(C3, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C2: " & Format(TargetSlope, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C1: " & Format(HC, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " R: " & Format(RSquared, "0.0###") & vbCrLf
                        Case "Poly4"
                            frmData.txtData.Text = frmData.txtData.Text & " C5: " & Format(C5, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C4: " & Format(C4, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C3: " & Format(C3, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C2: " & Format(TargetSlope, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C1: " & Format(HC, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " R: " & Format(RSquared, "0.0###") & vbCrLf
                        Case "Exponential"
                            frmData.txtData.Text = frmData.txtData.Text & " C1: " & Format(HC, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " C2: " & Format(TargetSlope, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " R: " & Format(RSquared, "0.0###") & vbCrLf
                        Case "Spline"
                        Case "MultiLinear", "Power"
                            ' Coefficients print from the highest index down, each labelled with
                            ' its index plus one, so three terms print as C3, C2 and C1.
                            For Count = UBound(AreaPowConstants) To 0 Step -1
                                frmData.txtData.Text = frmData.txtData.Text & " C" & Count + 1 & ": " & Format(AreaPowConstants(Count), "###0.0###") & vbCrLf
                            Next
                            frmData.Refresh()
                        Case "Truncation"
                            frmData.txtData.Text = frmData.txtData.Text & " hd: " & Format(Truncation, "0.0#######") & vbCrLf
                            frmData.txtData.Text = frmData.txtData.Text & " Geom: " & Format(dblAci, "0.0#######") & vbCrLf
                            frmData.Refresh()
                    End Select
                    ' Moving the caret to the end and scrolling keeps the newest lines in view.
                    frmData.txtData.SelectionStart = Len(frmData.txtData.Text)
                    frmData.txtData.ScrollToCaret()
                End If
            End If
            If gblProcessCancelled = False Then
                ' Labels the row 3 header so later readers of the table can tell that fitted
                ' values are present.
                garrAreaFunction(3, 0) = "A/Ai(Fitted)"
                FitAreaFunction = True
            End If
        Else
            If Verbose = True Then
                DisplayMessage("Calibration file has no data.", vbOKOnly, "Attention")
            End If
            State.Msg_ErrorsNoted = State.Msg_ErrorsNoted & "Calibration file has no data." & vbCrLf
        End If
        ' Clears the flag on every normal exit, so a cancellation from this call cannot leak into
        ' the next operation that checks it.
        gblProcessCancelled = False
        Exit Function
ErrorHandler:
        ' A result of 5 from ProcessError skips the failing statement. Any other result retries
        ' the same statement, which repeats for as long as the error persists.
        If ProcessError(Err.Number, Err.Description, Err.Source, "fitting area function") = 5 Then
            Resume Next
        Else
            Resume
        End If
    End Function
#End Region

End Module
