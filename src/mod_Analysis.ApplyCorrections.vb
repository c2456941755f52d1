' Four corrections shift column 8 of the shared garrReadData array in place, working on every row
' from 1 upward and leaving row 0, the header record, untouched. hiApply and AiApply add a
' constant scaled by ApplyFactor: hiApply reads it from field 4 of the test header and AiApply
' from field 5 of the area function header. CfApply and SlopeApply subtract a per-row term scaled
' by ApplyFactor and a coefficient that must already be set on Test. Errors go to ProcessError,
' whose result decides whether the failing statement is skipped or retried.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module mod_Analysis

    Public Function hiApply(ByRef ApplyFactor As Single, ByRef Verbose As Boolean) As Boolean
        Dim l As Single
        Dim StringTemp As String
        Dim Temp As Single

        On Error GoTo Error_Handler

        hiApply = False
        gblProcessCancelled = False

        ' The upper row bound must exceed 1, so a header with a single data row counts as empty;
        ' the data is then left unchanged and False is returned.
        If UBound(garrReadData, 2) > 1 Then
            gblProcessCancelled = False

            StringTemp = ReadRecord(garrReadData(0, 0), 2, ";")
            ' Val yields 0 for a non-numeric field, so a missing value makes the loop add nothing.
            Temp = Val(ReadRecord(garrReadData(0, 0), 4, ";"))
            ' The offset is kept on Test so later steps can see the value that was used.
            Test.Analysis_hi = Temp
            For l = 1 To UBound(garrReadData, 2)
                ' Example: with ApplyFactor 1 and Temp 0.05, each column-8 value rises by 0.05;
                ' with ApplyFactor -1 it falls by 0.05.
                garrReadData(8, l) = garrReadData(8, l) + (ApplyFactor * Temp)
            Next l
            hiApply = True

        Else
            If Verbose Then
                Call DisplayMessage("File is empty.", 0, "Attention")
            End If
        End If
        gblProcessCancelled = False
        Exit Function

Error_Handler:
        ' A return of 5 resumes after the failing line; any other value re-runs that same line.
        If ProcessError(Err.Number, Err.Description, Err.Source, "applying initial penetration correction") = 5 Then
            Resume Next
        Else
            Resume
        End If
    End Function

    Public Function CfApply(ByRef ApplyFactor As Single, ByRef Verbose As Boolean) As Boolean
        Dim l As Integer
        Dim StringTemp As String
        Dim Temp As Single

        On Error GoTo Error_Handler

        CfApply = False
        gblProcessCancelled = False

        If UBound(garrReadData, 2) > 1 Then
            gblProcessCancelled = False

            StringTemp = ReadRecord(garrReadData(0, 0), 2, ";")
            ' Test.Analysis_Cf must be set before this call, because it is not read from the file
            ' here.
            Temp = Test.Analysis_Cf

            For l = 1 To UBound(garrReadData, 2)
                ' The correction grows with column 7. Example: column 7 = 10, ApplyFactor 1, Temp
                ' 0.002 lowers column 8 by 0.02.
                garrReadData(8, l) = garrReadData(8, l) - (garrReadData(7, l) * ApplyFactor * Temp)
            Next l
            CfApply = True

        Else
            If Verbose Then
                Call DisplayMessage("File is empty.", 0, "Attention")
            End If
        End If
        gblProcessCancelled = False
        Exit Function

Error_Handler:

        If ProcessError(Err.Number, Err.Description, Err.Source, "applying compliance correction") = 5 Then
            Resume Next
        Else
            Resume
        End If
    End Function

    Public Function SlopeApply(ByRef ApplyFactor As Single, ByRef Verbose As Boolean) As Boolean
        Dim j As Integer
        Dim Slp As Single
        Dim StringTemp As String

        On Error GoTo Error_Handler

        SlopeApply = False
        gblProcessCancelled = False

        If UBound(garrReadData, 2) > 1 Then
            gblProcessCancelled = False

            StringTemp = ReadRecord(garrReadData(0, 0), 2, ";")
            Slp = Test.ScratchSlope
            For j = 1 To UBound(garrReadData, 2)
                ' Column 6 is used when numeric and column 15 otherwise; when neither is numeric,
                ' column 8 is zeroed rather than left as it was.
                If IsNumeric(garrReadData(6, j)) = True Then
                    garrReadData(8, j) = garrReadData(8, j) - (garrReadData(6, j) * ApplyFactor * Slp)
                Else
                    If IsNumeric(garrReadData(15, j)) = True Then
                        garrReadData(8, j) = garrReadData(8, j) - (garrReadData(15, j) * ApplyFactor * Slp)
                    Else
                        garrReadData(8, j) = 0
                    End If
                End If
            Next j
            SlopeApply = True

        Else
            If Verbose Then
                Call DisplayMessage("File is empty.", 0, "Attention")
            End If
        End If
        gblProcessCancelled = False
        Exit Function

Error_Handler:

        If ProcessError(Err.Number, Err.Description, Err.Source, "applying slope correction") = 5 Then
            Resume Next
        Else
            Resume
        End If
    End Function

    Public Function AiApply(ByRef ApplyFactor As Single, ByRef Verbose As Boolean) As Boolean
        Dim l As Single
        Dim StringTemp As String
        Dim Temp As Single

        On Error GoTo Error_Handler

        AiApply = False
        gblProcessCancelled = False

        If UBound(garrReadData, 2) > 1 Then
            gblProcessCancelled = False

            StringTemp = ReadRecord(garrReadData(0, 0), 2, ";")
            ' Reads the truncation from field 5 of the area function header, where the
            ' Truncation fit stores it, not from the test file.
            Temp = Val(ReadRecord(garrAreaFunction(0, 0), 5, ";"))

            ' The truncation is stored on Test before it is applied, so it is recorded even if the
            ' loop stops on an error.
            Test.Analysis_AonAi = Temp

            ' The value is echoed to the data window, to three decimals, only while that window is
            ' shown.
            If frmData.Visible Then
                frmData.txtData.Text = frmData.txtData.Text & " Truncation: " & VB6.Format(Temp, "##0.000") & vbCrLf
            End If

            For l = 1 To UBound(garrReadData, 2)
                ' Each row gets the same offset, as in hiApply.
                garrReadData(8, l) = garrReadData(8, l) + (ApplyFactor * Temp)
            Next l
            AiApply = True

        Else
            If Verbose Then
                Call DisplayMessage("File is empty.", 0, "Attention")
            End If
        End If
        gblProcessCancelled = False
        Exit Function

Error_Handler:
        If ProcessError(Err.Number, Err.Description, Err.Source, "applying truncation correction") = 5 Then
            Resume Next
        Else
            Resume
        End If
    End Function

End Module
