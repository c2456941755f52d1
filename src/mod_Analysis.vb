' Clears and recomputes the correction stage of an indentation analysis held in the shared array
' garrReadData, whose element (0, 0) is a ";"-delimited header record addressed by field position.
' AnalyseCorrections first calls ClearDataArray in "All" mode, then runs thermal drift, compliance
' (Cf), scratch slope, initial penetration and truncation corrections in that order, each through
' its calculate and apply helpers. After each step the value held on the shared Test object is
' written into its header field, or zero is written when the step is disabled or fails. Progress
' text accumulates in State.Msg_ResultsMessage only while frmData is visible, and failures always
' accumulate in State.Msg_AbortMessage.
Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_Analysis

    ' Field positions in the ";" header record, garrReadData(0, 0).
    Public Enum TestFieldNames
        ''' <summary>
        ''' Only these positions have names; ClearDataArray also writes header positions 7, 10, 14,
        ''' 15 and 17 by number.
        ''' </summary>
        ThermalDriftUnload = 3
        InitHeight = 4
        ThermalDriftMax = 5
        InitLoad = 6
        ''' <summary>
        ''' AnalyseCorrections reads this field only to build the prefix for its messages.
        ''' </summary>
        DateTime = 9
        CompCorrection = 11
        ScratchSlope = 20
        Truncation = 21
    End Enum

    ''' <summary>
    ''' Returns True once the blanking and resets complete. Any ClearMode other than "All" does a
    ''' partial clear: columns 7 and 8, the drift, hi and Pi header fields and their Test values are
    ''' kept, while the remaining analysis results are reset in every mode.
    ''' </summary>
    Public Function ClearDataArray(ByRef ClearMode As String) As Boolean
        'clear analysed data columns

        On Error GoTo ErrorHandler

        ClearDataArray = False

        gblProcessCancelled = False

        ' The first index selects a data column and the second a point; points start at 1, so the
        ' header record at (0, 0) and point 0 of every column survive the loop.
        For i As Integer = 1 To UBound(garrReadData, 2)
            If ClearMode = "All" Then
                ' Only numeric pairs are copied, so a point whose column 2 or 3 holds text keeps
                ' its old values in columns 7 and 8; otherwise columns 7 and 8 get a fresh copy of
                ' columns 2 and 3 before any correction runs.
                If IsNumeric(garrReadData(2, i)) And IsNumeric(garrReadData(3, i)) Then
                    garrReadData(7, i) = garrReadData(2, i)
                    garrReadData(8, i) = garrReadData(3, i)
                End If
            Else
                'leave these columns alone
            End If
            For j As Integer = 10 To UBound(garrReadData)
                ' Columns 15, 16, 24 and 25 keep their contents in every mode; every other column
                ' from 10 to the last is set to a single space rather than emptied.
                If j = 15 Or j = 16 Or j = 24 Or j = 25 Then
                    'leave these columns alone
                Else
                    garrReadData(j, i) = " " 'blank the rest of the analysed data
                End If
            Next
        Next

        'clear all data
        If ClearMode = "All" Then
            Test.Analysis_hi = 0
            Test.Analysis_TDMax = 0
            Test.Analysis_TDUnload = 0

            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftUnload, ";")
            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.InitHeight, ";")
            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftMax, ";")
            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.InitLoad, ";")
        End If
        ' These results are reset in every mode, together with header fields 7, 10, 14, 15 and 17
        ' below, where field 10 gets False rather than 0.
        Test.Analysis_AonAi = 0
        Test.Analysis_ContactRadius = 0
        Test.Analysis_dPdh = 0
        Test.Analysis_EStar = 0
        Test.Analysis_hr = 0
        Test.Analysis_hp = 0
        Test.Analysis_Ue = 0
        Test.Analysis_Up = 0

        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 7, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), False, 10, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 14, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 15, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 17, ";")

        ClearDataArray = True

        gblProcessCancelled = False

        Exit Function

ErrorHandler:
        ' A ProcessError result of 5 skips the failing statement; any other result re-runs it with
        ' Resume.
        If ProcessError(Err.Number, Err.Description, Err.Source, "clearing analysis") = 5 Then
            Resume Next
        End If
        Resume
        Resume Next

    End Function

    ''' <summary>
    ''' Returns True unless an apply helper fails. A failed calculation in DriftCalc or hiCalc
    ''' zeroes its header fields and adds an abort message but leaves the result True.
    ''' </summary>
    Public Function AnalyseCorrections(ByRef Animate As Boolean, ByVal FileNumber As Integer, ByRef Optimise As Boolean, ByRef Verbose As Boolean) As Boolean

        Dim dummyf As Single
        Dim dummys As String
        Dim dummys1 As String
        Dim clearmode As String

        AnalyseCorrections = True

        clearmode = "All"

        If ClearDataArray(clearmode) = True Then

            ' Example: a field reading "10:15:02.347" gives the prefix "347", as Mid keeps at most
            ' three characters after the first "."; without a "." the whole field becomes the
            ' prefix.
            dummys = ReadRecord(garrReadData(0, 0), TestFieldNames.DateTime, ";")
            If InStr(1, dummys, ".") <> 0 Then dummys = Mid(dummys, InStr(1, dummys, ".") + 1, 3)

            '★★★★★★★★ apply drift correction ★★★★★★★★
            If Test.Analysis_TDEnable = True Then
                'check location of max load
                If Test.Analysis_TDEnable = True And Test.Analysis_TDLocation = "Max" Then
                    ' clearmode is reused to name the hold segment for DriftCalc, and the same
                    ' label reaches DriftApply through dummys1. When TDLocation is neither "Max"
                    ' nor "Unload", neither block runs and the drift fields keep the 0 written by
                    ' ClearDataArray.
                    clearmode = "Max Hold"
                    If DriftCalc(clearmode, Animate) = True Then
                        ' The drift rate is stored before it is applied, so the failure branch
                        ' below has to set the field back to 0.
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.Analysis_TDMax, TestFieldNames.ThermalDriftMax, ";")
                        dummys1 = "Max Hold"

                        If DriftApply(dummys1, Verbose) = True Then
                            If frmData.Visible Then
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & dummys & " TDmax: " & VB6.Format(Test.Analysis_TDMax, "###0.0000") & vbNewLine
                            End If
                        Else
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftMax, ";")
                            AnalyseCorrections = False
                            State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & " Error applying thermal drift correction " & vbNewLine
                        End If

                    Else
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftMax, ";")
                        State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & " Error calculating drift rate" & vbNewLine
                    End If
                End If

                If Test.Analysis_TDEnable = True And Test.Analysis_TDLocation = "Unload" Then
                    clearmode = "Unload Hold"
                    If DriftCalc(clearmode, Animate) = True Then
                        ' Same sequence as the max-hold case, using header field 3 and
                        ' Test.Analysis_TDUnload.
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.Analysis_TDUnload, TestFieldNames.ThermalDriftUnload, ";")

                        dummys1 = "Unload Hold"

                        If DriftApply(dummys1, Verbose) = True Then
                            If frmData.Visible Then
                                State.Msg_ResultsMessage = State.Msg_ResultsMessage & dummys & " TDUnload: " & VB6.Format(Test.Analysis_TDUnload, "###0.0000") & vbNewLine
                            End If
                        Else
                            garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftUnload, ";")
                            AnalyseCorrections = False
                            State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & "Error applying thermal drift correction" & vbNewLine
                        End If

                    Else
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftUnload, ";")
                        State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & "Error calculating drift rate" & vbNewLine
                    End If
                End If

            Else
                ' With drift disabled both drift fields are zeroed again, matching what the "All"
                ' clear already wrote.
                garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftUnload, ";")
                garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, TestFieldNames.ThermalDriftMax, ";")
            End If

            '★★★★★★★★ apply Cf compliance correction ★★★★★★★★
            If Test.Analysis_CfEnable = True Then
                ' dummyf is passed ByRef, so it is reset to 1 before each apply helper to keep a
                ' value left by an earlier call from reaching the next one.
                dummyf = 1
                If CfApply(dummyf, Verbose) = True Then
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.Analysis_Cf, TestFieldNames.CompCorrection, ";")
                    If frmData.Visible Then
                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & dummys & " Cf: " & VB6.Format(Test.Analysis_Cf, "###0.00000") & vbNewLine
                    End If
                Else
                    ' A disabled or failed Cf step writes the text "0" into field 11.
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.CompCorrection, ";")
                    AnalyseCorrections = False
                    State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & " Error applying compliance correction" & vbNewLine
                End If
            Else
                garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.CompCorrection, ";")
            End If

            '★★★★★★★★ apply scratch stiffness correction ★★★★★★★★
            If Test.ScratchSlopeEnable = True Then
                dummyf = 1
                ' When enabled, the slope is written to field 20 only after SlopeApply succeeds;
                ' ClearDataArray never touches field 20, so with the step disabled it keeps
                ' whatever the header already held.
                If SlopeApply(dummyf, Verbose) = True Then
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.ScratchSlope, TestFieldNames.ScratchSlope, ";")
                    If frmData.Visible Then
                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & dummys & " Slope: " & VB6.Format(Test.ScratchSlope, "###0.0000") & vbNewLine
                    End If
                Else
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.ScratchSlope, ";")
                    AnalyseCorrections = False
                    State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & "Error applying slope correction" & vbNewLine
                End If
            Else
                'do not clear scratch slope correction (no NTM equivilent)
            End If

            '★★★★★★★★ apply initial penetration correction ★★★★★★★★
            If Test.Analysis_hiEnable = True Then
                ' hiCalc yields both Test.Analysis_hi and Test.Analysis_Pi; both are stored before
                ' hiApply runs and both are zeroed together if either the calculation or the apply
                ' step fails.
                If hiCalc(Animate, Optimise, Verbose) = True Then
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.Analysis_hi, TestFieldNames.InitHeight, ";")
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.Analysis_Pi, TestFieldNames.InitLoad, ";")
                    dummyf = 1
                    If hiApply(dummyf, Verbose) = True Then
                        If frmData.Visible Then
                            State.Msg_ResultsMessage = State.Msg_ResultsMessage & dummys & " hi: " & VB6.Format(Test.Analysis_hi, "###0.0000") & vbNewLine
                        End If
                    Else
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.InitHeight, ";")
                        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.InitLoad, ";")
                        AnalyseCorrections = False
                        State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & " Error applying initial penetration correction" & vbNewLine
                    End If
                Else
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.InitHeight, ";")
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.InitLoad, ";")
                    State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & " Error calculating initial penetration correction" & vbNewLine
                End If
            Else
                garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.InitHeight, ";")
                garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.InitLoad, ";")
            End If

            '★★★★★★★★ apply truncation correction ★★★★★★★★
            If Test.Analysis_AonAiEnable = True And Test.Analysis_Truncation = True Then
                dummyf = 1
                If AiApply(dummyf, Verbose) = True Then
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.Analysis_AonAi, TestFieldNames.Truncation, ";")
                    If frmData.Visible Then
                        State.Msg_ResultsMessage = State.Msg_ResultsMessage & dummys & " AonAi: " & VB6.Format(Test.Analysis_AonAi, "###0.0000") & vbNewLine
                    End If
                Else
                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.Truncation, ";")
                    AnalyseCorrections = False
                    State.Msg_AbortMessage = State.Msg_AbortMessage & dummys & "Error applying Indenter Truncation correction" & vbNewLine
                End If
            Else
                garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "0", TestFieldNames.Truncation, ";")
            End If

        End If

    End Function

End Module
