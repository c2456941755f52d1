' Writes an indentation test report into frmData.txtData for each file selected in lstFiles. Each
' selected file is loaded by ReadTestDataFile into the shared garrReadData array, and the value
' FindMax returns picks which record (second index) is reported. Items from the ';' header in
' garrReadData(0, 0) and rows of that record are formatted into State.Msg_ResultsMessage, which is
' flushed to the text box and emptied after every file. "Summary" mode writes one X,Y line per
' file, chosen by cmbX and cmbY, then the mean and standard deviation of Y. Any other mode writes
' a labelled block per file, with extra lines when it is "Advanced".
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DisplayMode is only ever compared with "Summary" and "Advanced", so any other value gets the
    ''' per-file block without the Advanced-only lines. AppendOrOverwrite clears the text box only
    ''' when it is exactly "Overwrite"; every other value appends to what is already shown.
    ''' </summary>
    Public Sub DisplayResults(ByRef DisplayMode As String, ByRef AppendOrOverwrite As String)

        ' Any runtime error jumps to the handler below, which resumes at the next statement. A
        ' bad index or bad format then only drops that line from the output, a value that is not a
        ' number leaves that file out of the average, and the loop keeps going.
        On Error GoTo LocalErrorHandler
        Dim tmpString As String
        Dim strForm As String
        ' Holds the running sum of the Y values until it is divided by j after the loop.
        Dim AvgY As Single = 0
        Dim RecNo As Integer
        Dim TMax As Single = 0
        Dim hr As Single
        Dim i As Single = 0
        ' Counts the files whose Y value was added to the sums without raising an error; it
        ' becomes the divisor for the mean and the n in the standard deviation.
        Dim j As Single = 0
        Dim ColNo As Integer
        Dim ColNumber As Integer
        Dim SumOfSquares As Single = 0
        Dim StdDev As Single
        Dim tmd1 As Single
        Dim hc As Single
        Dim tdMax As Single
        Dim Pi As Single
        Dim Remark As String
        Dim Comments As String
        Dim Cf As Single
        Dim mval As Single
        Dim Cm As Single
        Dim Ar As Single
        Dim Keep As String
        ' Only the error handler sets this to True, so it tells whether the statements since it
        ' was last cleared raised an error.
        Dim BadValue As Boolean

        ' Cleared here, set when a file has no maximum, and tested at the bottom of the file loop
        ' to stop reading further files.
        gblProcessCancelled = False

        State.Msg_ResultsMessage = ""
        State.NumberOfFilesRead = 0
        State.Msg_ResultsMessage = ""

        If AppendOrOverwrite = "Overwrite" Then
            frmData.txtData.Text = ""
        End If
        strForm = ""
        If DisplayMode = "Summary" Then
            RecNo = 1
            ColNumber = 1
            ' Row i, column 0 of garrReadData holds the name of quantity i. No Exit is used, so
            ' the last matching row wins. If nothing matches, RecNo and ColNumber keep their
            ' starting value of 1.
            For i = 1 To UBound(garrReadData, 1)
                ' "File" marks X as the number taken from each file name rather than a data row;
                ' -99 records that choice for the loops below.
                If cmbX.Text = "File" Then
                    RecNo = -99
                Else
                    If garrReadData(i, 0) = cmbX.Text Then
                        RecNo = i
                    End If
                End If
                ' Alias pairs let the combo captions match stored names, e.g. cmbY "E (GPa)"
                ' selects the row named "E(s)" and "H (GPa)" the row named "H".
                If garrReadData(i, 0) = cmbY.Text Or (garrReadData(i, 0) = "E(s)" And cmbY.Text = "E (GPa)") Or (garrReadData(i, 0) = "H" And cmbY.Text = "H (GPa)") Or (garrReadData(i, 0) = "E*" And cmbY.Text = "E*(GPa)") Then
                    ColNumber = i
                End If
            Next
            ' This header line stays in State.Msg_ResultsMessage and reaches the text box together
            ' with the first selected file's output.
            If RecNo = -99 Then
                State.Msg_ResultsMessage = "No. File," & garrReadData(ColNumber, 0) + vbNewLine
            Else
                State.Msg_ResultsMessage = "No. " & garrReadData(RecNo, 0) & "," & garrReadData(ColNumber, 0) + vbNewLine
            End If
        End If
        ' i is also the item index here, and only selected items are read and reported.
        For i = 0 To lstFiles.Items.Count - 1
            If lstFiles.GetSelected(i) Then
                State.NumberOfFilesRead = State.NumberOfFilesRead + 1
                ' The count is raised before the test, so with a limit of 10 the eleventh selected
                ' file is logged as over the limit and never read.
                If State.NumberOfFilesRead > State.SoftwareDataLimit Then
                    tmpString = "Number of files > allowed restriction"
                    LogActivity(tmpString, False, False, False, Color.Red)
                    Exit For
                Else
                    State.TestDataFile = lstFiles.Items(i) 'extract file name
                    ' ReadTestDataFile refills garrReadData, so every lookup from here to the end
                    ' of the loop body refers to the current file only.
                    ReadTestDataFile(State.TestDataFile, True)
                    TMax = FindMax(garrReadData)
                    ' A zero from FindMax is treated as "no maximum" and sends the file to the
                    ' message and cancel branch.
                    If TMax <> 0 Then
                        ' Calibration types and "Spring" skip this block. "Other" is not excluded,
                        ' so it gets this block and also the R and dP/dh lines further down.
                        If Not (Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA" Or Test.IndenterType = "Spring") Then
                            If DisplayMode = "Summary" Then
                                ' Item 2 of the header is used as the file label. Example:
                                ' "ABC.012" becomes "012", the up to three characters after the
                                ' first '.'.
                                tmpString = garrReadData(0, 0)
                                ColNo = 2
                                Keep = ";"
                                strForm = ReadRecord(tmpString, ColNo, Keep)
                                ' InStr returns 0 when there is no '.', which counts as False, and
                                ' the label is then used whole.
                                If InStr(1, strForm, ".") Then
                                    strForm = Mid$(strForm, (InStr(1, strForm, ".") + 1), 3)
                                End If
                                ' With X set to "File", Val turns the label into the X value, e.g.
                                ' "012" gives 12, shown as " 12.0000" right-aligned in eight
                                ' places by the '@' mask.
                                If RecNo = -99 Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & strForm & ":" & VB6.Format(VB6.Format(Val(strForm), "##0.0000"), "@@@@@@@@") & ", " & VB6.Format(VB6.Format(garrReadData(Math.Abs(ColNumber), TMax), "##0.0000"), "@@@@@@@") & vbNewLine
                                Else
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & strForm & ":" & VB6.Format(VB6.Format(garrReadData(Math.Abs(RecNo), TMax), "##0.0000"), "@@@@@@@@") & ", " & VB6.Format(VB6.Format(garrReadData(Math.Abs(ColNumber), TMax), "##0.0000"), "@@@@@@@") & vbNewLine
                                End If
                                ' BadValue is cleared just before the two sums. If adding the Y
                                ' value raises an error, the handler sets it and resumes, so j is
                                ' not raised and that file drops out of the mean and spread.
                                BadValue = False
                                AvgY = AvgY + garrReadData(Math.Abs(ColNumber), TMax)
                                SumOfSquares = SumOfSquares + garrReadData(Math.Abs(ColNumber), TMax) ^ 2
                                If Not BadValue Then j = j + 1
                            Else
                                ' tmpString, ColNo and Keep are set again before every ReadRecord
                                ' call, so each call starts from the full header whatever
                                ' ReadRecord does with its arguments.
                                tmpString = garrReadData(0, 0)
                                ColNo = 2
                                Keep = ";"
                                strForm = ReadRecord(tmpString, ColNo, Keep)
                                tmpString = garrReadData(0, 0)
                                ColNo = 3
                                Keep = ";"
                                tmd1 = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 4
                                Keep = ";"
                                hc = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 5
                                Keep = ";"
                                tdMax = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 6
                                Keep = ";"
                                Pi = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 7
                                Keep = ";"
                                hr = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 9
                                Keep = ";"
                                Remark = ReadRecord(tmpString, ColNo, Keep)
                                tmpString = garrReadData(0, 0)
                                ColNo = 11
                                Keep = ";"
                                Cf = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 14
                                Keep = ";"
                                mval = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 17
                                Keep = ";"
                                Cm = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 15
                                Keep = ";"
                                Ar = Val(ReadRecord(tmpString, ColNo, Keep))
                                tmpString = garrReadData(0, 0)
                                ColNo = 13
                                Keep = ";"
                                Comments = ReadRecord(tmpString, ColNo, Keep)
                                ' Long labels are cut for display. A 20-character name shows as
                                ' its first 15 characters plus "...".
                                If Len(strForm) > 17 Then 'Display cut-off string
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & "** " & Mid$(strForm, 1, 15) & "..." & vbNewLine
                                Else
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & "** " & strForm & vbNewLine
                                End If
                                If Comments <> "" Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & Comments & vbNewLine
                                End If
                                If DisplayMode = "Advanced" Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & Remark & vbNewLine
                                End If
                                ' Val gives 0 for empty or non-numeric text, so header items that
                                ' are missing or unreadable are left out along with true zeros.
                                If Not (tdMax = 0) Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " TD@Max : " & VB6.Format(tdMax, "0.00E+000") & " um/sec" & vbNewLine
                                End If
                                If Not (tmd1 = 0) Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " TD@Unl : " & VB6.Format(tmd1, "0.00E+000") & " um/sec" & vbNewLine
                                End If
                                If DisplayMode = "Advanced" Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " Cf     : " & VB6.Format(Cf, "0.0000##") & " um/mN" & vbNewLine
                                End If
                                ' The "hi" line prints the value read from header item 4 (hc) and,
                                ' unlike most lines, is written in every non-Summary mode.
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " hi     : " & VB6.Format(hc, "##0.000##") & " um" & vbNewLine
                                If DisplayMode = "Advanced" Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " Pi     : " & VB6.Format(Pi, "##0.000##") & " mN" & vbNewLine
                                End If
                                ' Pt and ht come from rows 7 and 8 of the chosen record and are
                                ' printed without a numeric check. A bad value raises an error,
                                ' and the handler then drops just that line.
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " Pt     : " & VB6.Format(garrReadData(7, TMax), "###0.00#") & " mN" & vbNewLine
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " ht     : " & VB6.Format(garrReadData(8, TMax), "##0.000##") & " um" & vbNewLine
                                If IsNumeric(hr) And (DisplayMode = "Advanced") Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " hr @max: " & VB6.Format(hr, "##0.000##") & " um" & vbNewLine
                                End If
                                If IsNumeric(garrReadData(10, TMax)) And (DisplayMode = "Advanced") Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " hc     : " & VB6.Format(garrReadData(10, TMax), "##0.000##") & " um" & vbNewLine
                                End If
                                If IsNumeric(garrReadData(12, TMax)) And Test.Analysis_Type = "Static" And (DisplayMode = "Advanced") Then
                                    ' The fitting description is header item 18, printed as
                                    ' stored.
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " Fitting: " & ReadRecord(garrReadData(0, 0), 18, ";") & vbNewLine
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " dP/dh  : " & VB6.Format(garrReadData(12, TMax), "###0.00") & " mN/um" & vbNewLine
                                End If
                                If IsNumeric(mval) And Test.Analysis_Type = "Static" And (DisplayMode = "Advanced") Then
                                    ' The bracketed figure is 1/(mval - 1). For example, mval =
                                    ' 1.5 shows "1.500 (2.000)".
                                    If Not (mval = 0) Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " m(n)@max:" & VB6.Format(mval, "###0.000") & " (" & VB6.Format((1 / (mval - 1)), "##0.000") & ")" & vbNewLine
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " C  @max: " & VB6.Format(Cm, "###0.000") & vbNewLine
                                    End If
                                End If
                                If IsNumeric(garrReadData(11, TMax)) And (DisplayMode = "Advanced") Then
                                    ' For a sphere, row 11 is a ratio, and the area multiplies it
                                    ' by Test.IndenterAngle before squaring. For example, 0.1 and
                                    ' 10 give π·1² = 3.1416 um^2.
                                    If Test.IndenterType = "Sphere" Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " a/R    : " & VB6.Format(garrReadData(11, TMax), "0.0000") & " " & vbNewLine
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " A      : " & VB6.Format((Math.PI * (garrReadData(11, TMax) * Test.IndenterAngle) ^ 2), "0.0000") & " um^2" & vbNewLine
                                    Else
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " a      : " & VB6.Format(garrReadData(11, TMax), "0.0000") & " um" & vbNewLine
                                        ' For other indenters, row 11 is used directly, so a = 2
                                        ' gives π·4 = 12.5664 um^2.
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " A      : " & VB6.Format((Math.PI * (garrReadData(11, TMax)) ^ 2), "0.0000") & " um^2" & vbNewLine
                                    End If
                                End If
                                If Not (Ar = 0) Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " A(AFM) : " & VB6.Format(Ar, "0.000") & " um^2" & vbNewLine
                                End If
                                If IsNumeric(garrReadData(14, TMax)) Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " H      : " & VB6.Format(garrReadData(14, TMax), "##0.000#") & " GPa" & vbNewLine
                                    ' H(AFM) divides Pt (row 7) by the header area Ar. For
                                    ' example, 10 mN over 5 um^2 gives 2.000.
                                    If Not (Ar = 0) Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " H(AFM) : " & VB6.Format((garrReadData(7, TMax)) / Ar, "##0.000#") & " GPa" & vbNewLine
                                    End If
                                    If IsNumeric(garrReadData(27, TMax)) Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " HV     : " & VB6.Format(garrReadData(27, TMax), "##0.00#") & " Vickers" & vbNewLine
                                    Else
                                        ' Without a stored row 27, HV is worked out from H. For
                                        ' example, H = 2 gives 2000 × 0.09454857 = 189.097.
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " HV     : " & VB6.Format((garrReadData(14, TMax) * 1000) * 0.09454857, "##0.00#") & " Vickers" & vbNewLine
                                    End If
                                    If IsNumeric(garrReadData(28, TMax)) Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " HM     : " & VB6.Format(garrReadData(28, TMax), "##0.00#") & " Martens" & vbNewLine
                                    End If
                                End If
                                If IsNumeric(garrReadData(13, TMax)) Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " E*(s+i): " & VB6.Format(garrReadData(13, TMax), "##0.00##") & " GPa" & vbNewLine
                                    ' The first available source is used: a stored row 17 first,
                                    ' then (1 - ν²) times the SpecimenModulus result when a
                                    ' specimen Poisson's ratio is set, otherwise the
                                    ' SpecimenModulus result alone, labelled E*(s).
                                    If IsNumeric(garrReadData(17, TMax)) Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " E (s)  : " & VB6.Format(garrReadData(17, TMax), "##0.00##") & " GPa" & vbNewLine
                                    Else
                                        If IsNumeric(Test.SpecimenPoissonsRatio) Then
                                            State.Msg_ResultsMessage = State.Msg_ResultsMessage & " E (s)  : " & VB6.Format(((1 - (Test.SpecimenPoissonsRatio ^ 2)) * SpecimenModulus(garrReadData(13, TMax), Test.IndenterModulus, Test.IndenterPoissonsRatio)), "##0.00##") & " GPa" & vbNewLine
                                        Else
                                            State.Msg_ResultsMessage = State.Msg_ResultsMessage & " E*(s)  : " & VB6.Format(SpecimenModulus(garrReadData(13, TMax), Test.IndenterModulus, Test.IndenterPoissonsRatio), "##0.00##") & " GPa" & vbNewLine
                                        End If
                                    End If
                                End If
                                ' U(E) from row 19 is printed only when row 18 is numeric; row 19
                                ' itself is not checked.
                                If IsNumeric(garrReadData(18, TMax)) And (DisplayMode = "Advanced") Then
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " U(P)   : " & VB6.Format(garrReadData(18, TMax), "##0.000#") & " nJ" & vbNewLine
                                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & " U(E)   : " & VB6.Format(garrReadData(19, TMax), "##0.000#") & " nJ" & vbNewLine
                                End If
                                If DisplayMode = "Advanced" Then
                                    If IsNumeric(garrReadData(20, TMax)) Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " E1 : " & VB6.Format(garrReadData(20, TMax), "##0.0###") & " " & vbNewLine
                                    End If
                                    If IsNumeric(garrReadData(21, TMax)) Then
                                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & " E2 : " & VB6.Format(garrReadData(21, TMax), "##0.0###") & " " & vbNewLine
                                    End If
                                    If IsNumeric(garrReadData(22, TMax)) Then
                                        ' A zero in row 23 means a single exponent, shown as "n".
                                        ' Otherwise rows 22 and 23 are shown as n1 and n2.
                                        If garrReadData(23, TMax) = 0 Then
                                            State.Msg_ResultsMessage = State.Msg_ResultsMessage & " n : " & VB6.Format(garrReadData(22, TMax), "##0.0###") & " " & vbNewLine
                                        Else
                                            State.Msg_ResultsMessage = State.Msg_ResultsMessage & " n1: " & VB6.Format(garrReadData(22, TMax), "##0.0###") & " " & vbNewLine
                                            If IsNumeric(garrReadData(23, TMax)) Then
                                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " n2: " & VB6.Format(garrReadData(23, TMax), "##0.0###") & " " & vbNewLine
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' For these calibration types, header item 5 is shown as R, and rows 12 to
                        ' 14 are shown as fit constants A, B and C.
                        If Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA" Then
                            tmpString = garrReadData(0, 0)
                            ColNo = 5
                            Keep = ";"
                            Cf = Val(ReadRecord(tmpString, ColNo, Keep))
                            State.Msg_ResultsMessage = State.Msg_ResultsMessage & " R : " & VB6.Format(Cf, "0.00E+000") & " " & vbNewLine
                            If IsNumeric(garrReadData(12, TMax)) Then
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " A : " & VB6.Format(garrReadData(12, TMax), "##0.00##") & " " & vbNewLine
                            End If
                            If IsNumeric(garrReadData(13, TMax)) Then
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " B : " & VB6.Format(garrReadData(13, TMax), "##0.0###") & " " & vbNewLine
                            End If
                            If IsNumeric(garrReadData(14, TMax)) Then
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " C : " & VB6.Format(garrReadData(14, TMax), "##0.0###") & " " & vbNewLine
                            End If
                        End If
                        ' "Spring" is reported only here. "Other" reaches this block after the
                        ' full block above, so its report ends with these R, dP/dh and E1 lines.
                        If Test.IndenterType = "Other" Or Test.IndenterType = "Spring" Then
                            tmpString = garrReadData(0, 0)
                            ColNo = 5
                            Keep = ";"
                            Cf = Val(ReadRecord(tmpString, ColNo, Keep))
                            State.Msg_ResultsMessage = State.Msg_ResultsMessage & " R : " & VB6.Format(Cf, "0.00E+000") & " " & vbNewLine
                            If IsNumeric(garrReadData(12, TMax)) Then
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " dP/dh : " & VB6.Format(garrReadData(12, TMax), "##0.00##") & " " & vbNewLine
                            End If
                            If IsNumeric(garrReadData(20, TMax)) Then
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & " E1  : " & VB6.Format(garrReadData(20, TMax), "##0.0###") & " " & vbNewLine
                            End If
                        End If
                    Else
                        ' The header text is appended to the message for identification. Setting
                        ' the flag lets the current output still be flushed below, then ends the
                        ' loop at the check after it.
                        DisplayMessage("Cannot find maximum in data." + garrReadData(0, 0), 0, "Attention")
                        gblProcessCancelled = True
                    End If
                End If
                ' Summary rows run on without gaps, while every other mode separates files with a
                ' blank line.
                If DisplayMode = "Summary" Then
                    State.Msg_ResultsMessage = State.Msg_ResultsMessage
                Else
                    State.Msg_ResultsMessage = State.Msg_ResultsMessage & vbNewLine
                End If
                ' The message for this file is appended, then the caret is moved to the end and
                ' scrolled so the newest output is visible.
                frmData.txtData.Text = frmData.txtData.Text & State.Msg_ResultsMessage
                frmData.txtData.SelectionStart = Len(frmData.txtData.Text)
                frmData.txtData.ScrollToCaret()
                ' Emptied so the next file's output starts fresh and is not appended twice.
                State.Msg_ResultsMessage = ""
            End If
            If gblProcessCancelled Then Exit For
        Next i
        If DisplayMode = "Summary" Then
            ' At least two good Y values are needed because the formula divides by j·(j - 1). For
            ' example, Y = 2 and 4 give (2·20 - 36)/(2·1) = 2, so StdDev = 1.4142.
            If j > 1 Then
                'calculate standard deviation
                StdDev = ((j * SumOfSquares) - (AvgY ^ 2)) / (j * (j - 1))
                ' Rounding in the single-precision sums can push the difference slightly below
                ' zero. The square root is then skipped and 0 is reported.
                If StdDev > 0 Then
                    StdDev = Math.Sqrt(StdDev)
                Else
                    StdDev = 0
                End If
                ' AvgY must still be the plain sum when the spread is worked out above, so it is
                ' turned into the mean only here. In the example, 6/2 = 3.
                AvgY = AvgY / j
                State.Msg_ResultsMessage = State.Msg_ResultsMessage & "-------------" & vbNewLine
                ' The inner Format fixes four decimals, and the '@' mask right-aligns the text in
                ' seven places, so 3 appears as " 3.0000".
                State.Msg_ResultsMessage = State.Msg_ResultsMessage & "Average Y: " & VB6.Format(VB6.Format(AvgY, "##0.0000"), "@@@@@@@") & vbNewLine
                State.Msg_ResultsMessage = State.Msg_ResultsMessage & "Std Dev Y: " & VB6.Format(VB6.Format(StdDev, "##0.0000"), "@@@@@@@")
                frmData.txtData.Text = frmData.txtData.Text & State.Msg_ResultsMessage
                frmData.txtData.SelectionStart = Len(frmData.txtData.Text)
                frmData.txtData.ScrollToCaret()
                State.Msg_ResultsMessage = ""
            End If
        End If
        ' Needed so that normal completion does not fall into the error handler below.
        Exit Sub

LocalErrorHandler:
        ' Marks the error for the Y accumulation check, then carries on with the statement after
        ' the one that failed.
        BadValue = True
        Resume Next
    End Sub

End Class
