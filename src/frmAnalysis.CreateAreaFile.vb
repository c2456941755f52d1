' Builds the area-function table garrAreaFunction from the test files selected in lstFiles. Each
' file is loaded through ReadTestDataFile into garrReadData. Each "Loading" or "Maximum" row with
' numeric columns 7, 8, 10 and 12, and a nonzero column 10, adds one table column. That column
' holds the file label, depth, a measured-to-ideal area ratio, a scaled column-12 value and a
' tip-radius estimate. The Modulus and Hardness flags choose whether the ratio comes from column
' 12 through the composite modulus or from column 7 through the specimen hardness. Once all files
' are read, the per-row tip-radius terms are averaged, a header record is written into cell (0,0),
' the rows are sorted and, for pyramidal tips, RecalcTipRadius runs on the sorted table.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmAnalysis
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds garrAreaFunction from the selected files in lstFiles. It returns True only when at
    ''' least one data row was added. Martens switches the hardness path to the ActualArea-based
    ''' ratio.
    ''' </summary>
    Public Function CreateAreaFile(ByRef Modulus As Boolean, ByRef Hardness As Boolean, ByRef Martens As Boolean, ByRef Verbose As Boolean) As Boolean
		On Error GoTo ErrHandler
		
		' All working values are Single, including the dbl-prefixed ones, so each Double result
		' from Math or ^ is rounded to single precision when it is assigned.
		Dim dblHc As Single
		Dim dblCt As Single
		Dim sngModulus As Single
		Dim sngh1 As Single
		Dim sngX As Single
		Dim dblArea As Single
		Dim dblBrr As Single
		Dim sngDiagL As Single
		Dim sngharea As Single
		Dim sngEC As Single
		Dim sngKapparef As Single
		Dim strFile As String

        Dim sngAverageDeviation As Single   'average deviation (%)

        Dim i As Single
        Dim intNumberOfTestFiles As Integer

        Dim cl As Integer
        Dim rr As Integer
        Dim cc As Integer
        Dim tempBrr As Double

        Dim sngPmax As Single

        Dim sngHrx As Single

        ' The function stays False on every path except the final success branch, including the
        ' empty-list path and any error that reaches Exit Function.
        CreateAreaFile = False
        gblProcessCancelled = False

        dblCt = 0
        dblArea = 0
        dblBrr = 0

        ' Column 0 is reserved for headers and data starts at column 1, so
        ' UBound(garrAreaFunction, 2) always equals the number of data rows added.
        ReDim garrAreaFunction(5, 0)
        garrAreaFunction(0, 0) = ""
        garrAreaFunction(1, 0) = "hc"
        garrAreaFunction(2, 0) = "A/Ai(Raw)"
        garrAreaFunction(3, 0) = "A/Ai(Raw)"
        garrAreaFunction(4, 0) = "dPdh/E/b"
        garrAreaFunction(5, 0) = "Tip radius"

        sngAverageDeviation = 0#
        ' The composite modulus of specimen and indenter is computed once for all files; it
        ' divides every modulus-path area and also gates column 4 below.
        sngKapparef = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)

        ' cc counts rows kept across all files, so rows from later files are appended after
        ' earlier ones rather than replacing them.
        cc = 0
        tempBrr = 1
        If lstFiles.Items.Count > 0 Then
            ' The file counter is compared with SoftwareDataLimit. The file that pushes it over
            ' the limit is still read, but none of its rows are used.
            State.NumberOfFilesRead = 0

            For cl = 0 To lstFiles.Items.Count - 1
                If lstFiles.GetSelected(cl) = True Then

                    State.TestDataFile = lstFiles.Items.Item(cl)

                    ReadTestDataFile(State.TestDataFile, True)

                    ' Field 2 of the semicolon-separated header in garrReadData(0,0) labels every
                    ' row that this file contributes.
                    strFile = ReadRecord(garrReadData(0, 0), 2, ";")

                    State.NumberOfFilesRead = State.NumberOfFilesRead + 1
                    If State.NumberOfFilesRead <= State.SoftwareDataLimit Then
                        ShowProgress(0, cl, lstFiles.Items.Count, 0, 0, "Area function", "Reading " & State.TestDataFile, "", False)
                        ' Scanning starts at index 2, so rows 0 and 1 of each file are never
                        ' treated as data.
                        For rr = 2 To UBound(garrReadData, 2)
                            '****************************************************************************************
                            If (garrReadData(0, rr) = "Loading" Or garrReadData(0, rr) = "Maximum") Then
                                ' A row is skipped without notice unless all four columns used
                                ' below are numeric.
                                If IsNumeric(garrReadData(8, rr)) And IsNumeric(garrReadData(10, rr)) And IsNumeric(garrReadData(7, rr)) And IsNumeric(garrReadData(12, rr)) Then

                                    ' Column 7 becomes sngHrx, column 8 sngPmax, column 10 the
                                    ' depth i and column 12 dblHc.
                                    sngHrx = CSng(garrReadData(7, rr))
                                    sngPmax = CSng(garrReadData(8, rr))
                                    i = CSng(garrReadData(10, rr))
                                    dblHc = CSng(garrReadData(12, rr))
                                    ' A zero depth drops the row. The table grows by one column
                                    ' only here, and ReDim Preserve can resize only this last
                                    ' dimension.
                                    If garrReadData(10, rr) <> 0 Then
                                        cc = cc + 1
                                        ReDim Preserve garrAreaFunction(5, cc)


                                        ' Indenter types outside these three cases skip every
                                        ' calculation, so the row stores whatever dblBrr, sngDiagL
                                        ' and sngEC hold from the previous row or their initial
                                        ' zero.
                                        Select Case Test.IndenterType
                                            Case "Berkovich", "Cone", "Vickers", "Knoop", "Cube", "Cube45"
                                                ' The modulus path squares dblHc·√π/(2·Kappa·β) to
                                                ' get an implied contact area, then divides it by
                                                ' the ideal ProjectedArea at depth i. For example, a
                                                ' ratio of 1.21 at i = 100 gives sngDiagL =
                                                ' √(100²·1.21) − 100 = 10.
                                                If Modulus = True Then
                                                    'reduced modulus 
                                                    dblCt = System.Math.Pow(dblHc * System.Math.Sqrt(System.Math.PI) / 2 / sngKapparef / Test.Indenter_Beta, 2)
                                                    'Area
                                                    dblArea = ProjectedArea(Test.IndenterType, Test.IndenterAngle, i)
                                                    'A/Ai
                                                    dblBrr = dblCt / dblArea
                                                    'Implied Angle
                                                    sngEC = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)

                                                    ' This term is added only when Hardness is False,
                                                    ' because the hardness branch adds its own term for
                                                    ' the same row. With sngDiagL = 10 and an equivalent
                                                    ' cone angle of 30°, the factor 1/(1 − sin 30°) − 1
                                                    ' is 1, so 10 is added.
                                                    If Hardness = False Then sngX = sngX + (((Math.Sqrt(Math.Pow(i, 2) * dblBrr)) - (i)) * ((1 / (1 - Math.Sin(System.Math.PI / 180 * sngEC))) - 1))
                                                    sngDiagL = Math.Sqrt((Math.Pow(i, 2) * dblBrr)) - i
                                                End If
                                                ' When both flags are True, this branch overwrites
                                                ' dblCt, dblArea, dblBrr and sngDiagL from the
                                                ' modulus branch, so the hardness result is the one
                                                ' stored.
                                                If Hardness = True Then
                                                    If Martens Then

                                                        ' The measured area here is column 7 divided by the
                                                        ' specimen hardness.
                                                        dblCt = sngHrx / Test.SpecimenHardness
                                                        dblArea = ActualArea(Test.IndenterType, Test.IndenterAngle, sngPmax)

                                                        ' Martens path: the offset is
                                                        ' sngPmax·(√(Ct/ActualArea) − 1). For example, Ct/A
                                                        ' = 1.21 and sngPmax = 50 give 5, so at i = 100,
                                                        ' sngDiagL = 105 and dblBrr = 1.1025.
                                                        sngh1 = sngPmax * (Math.Sqrt(dblCt / dblArea) - 1)
                                                        sngDiagL = i + sngh1
                                                        ' The next line sets dblArea to Ct/dblBrr, so the
                                                        ' shared A/Ai step below gives back the same 1.1025.
                                                        dblBrr = (sngDiagL ^ 2) / (i ^ 2)
                                                        'Area
                                                        dblArea = dblCt / dblBrr
                                                    Else
                                                        'Ct
                                                        dblCt = sngHrx / Test.SpecimenHardness
                                                        'Area
                                                        dblArea = ProjectedArea(Test.IndenterType, Test.IndenterAngle, i)
                                                    End If
                                                    'A/Ai
                                                    dblBrr = dblCt / dblArea
                                                    'Implied Angle
                                                    sngEC = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType)

                                                    ' This line adds to sngX for every row on the
                                                    ' hardness path. It uses the same expression as
                                                    ' column 5, so sngX is the running sum of column 5.
                                                    sngX = sngX + (((Math.Sqrt((i ^ 2 * dblBrr))) - (i)) * ((1 / (1 - Math.Sin(System.Math.PI / 180 * sngEC))) - 1))
                                                    ' sngDiagL is recomputed from the final ratio. In
                                                    ' the Martens example, √(100²·1.1025) − 100 = 5,
                                                    ' which equals the offset sngh1.
                                                    sngDiagL = Math.Sqrt((i ^ 2 * dblBrr)) - i

                                                End If
                                            ' Sphere and punch rows never set sngDiagL or sngEC.
                                            ' In a run with only these types both stay zero, so
                                            ' column 5 is 0 because sin 0 = 0.
                                            Case "Sphere"
                                                If Modulus = True Then
                                                    sngharea = 2 * i - sngPmax
                                                    'reduced modulus
                                                    dblCt = System.Math.Pow(dblHc * System.Math.Sqrt(System.Math.PI) / 2 / sngKapparef / Test.Indenter_Beta, 2)
                                                    'Area
                                                    dblArea = ProjectedArea(Test.IndenterType, Test.IndenterAngle, i)
                                                    'A/Ai
                                                    dblBrr = dblCt / dblArea
                                                    ' Resetting sngX on every row leaves it at zero
                                                    ' after the loop, so the averaging is skipped and
                                                    ' field 4 of the header becomes "0.000".
                                                    sngX = 0
                                                End If
                                                If Hardness = True Then
                                                    'Hardness
                                                    dblCt = sngHrx / Test.SpecimenHardness
                                                    'Area
                                                    dblArea = ProjectedArea(Test.IndenterType, Test.IndenterAngle, i)
                                                    'A/Ai
                                                    dblBrr = dblCt / dblArea
                                                    sngX = 0
                                                End If
                                            ' The punch branch matches the sphere modulus and
                                            ' hardness calculations without the sngharea step.
                                            Case "Punch"
                                                If Modulus = True Then
                                                    'reduced modulus 
                                                    dblCt = System.Math.Pow(dblHc * System.Math.Sqrt(System.Math.PI) / 2 / sngKapparef / Test.Indenter_Beta, 2)
                                                    'Area
                                                    dblArea = ProjectedArea(Test.IndenterType, Test.IndenterAngle, i)
                                                    'A/Ai
                                                    dblBrr = dblCt / dblArea
                                                    sngX = 0
                                                End If
                                                If Hardness = True Then
                                                    'Hardness
                                                    dblCt = sngHrx / Test.SpecimenHardness
                                                    'Area
                                                    dblArea = ProjectedArea(Test.IndenterType, Test.IndenterAngle, i)
                                                    'A/Ai
                                                    dblBrr = dblCt / dblArea
                                                    sngX = 0
                                                End If

                                        End Select

                                        ' Columns 2 and 3 both receive the raw ratio.
                                        garrAreaFunction(0, cc) = strFile
                                        garrAreaFunction(1, cc) = i

                                        garrAreaFunction(2, cc) = dblBrr

                                        garrAreaFunction(3, cc) = dblBrr 'area function raw values
                                        'dP/dh*1/(E*b)
                                        If garrReadData(7, rr) > 0 And sngKapparef > 0 And Test.Indenter_Beta > 0 Then
                                            ' For a sphere the scaled column-12 value is squared;
                                            ' for every other type it is stored as is.
                                            If Test.IndenterType = "Sphere" Then
                                                garrAreaFunction(4, cc) = (dblHc / sngKapparef / Test.Indenter_Beta) ^ 2
                                            Else
                                                garrAreaFunction(4, cc) = dblHc / sngKapparef / Test.Indenter_Beta
                                            End If
                                        End If

                                        ' The tip-radius estimate is sngDiagL times 1/(1 − sin EC)
                                        ' − 1; with the earlier numbers this is 10·1 = 10.
                                        garrAreaFunction(5, cc) = sngDiagL * ((1 / (1 - Math.Sin(System.Math.PI / 180 * sngEC))) - 1)
                                    End If
                                Else
                                End If
                            Else
                            End If
                        Next rr
                    Else
                        ' Exit For stops the file loop at the first file over the limit. Rows
                        ' already added are kept and processed below.
                        Call LogActivity("Number of files > allowed restriction", False, False, False, System.Drawing.Color.Red)
                        Exit For
                    End If
                End If
            Next cl
            ' sngModulus is reused here as the accumulator for the sample standard deviation of
            ' column 5 about the mean sngX.
            sngModulus = 0.0#
            cl = UBound(garrAreaFunction, 2)
            ' If no rows were kept, the else branch logs that nothing was created and sets the
            ' cancel flag, which skips the sort.
            If UBound(garrAreaFunction, 2) > 0 Then
                ' Averaging happens only when the sum is positive, which in practice means a
                ' cone-type run. The division is by the row count, so sngX becomes the mean of
                ' column 5.
                If sngX > 0 Then
                    sngX = sngX / (UBound(garrAreaFunction, 2))
                    intNumberOfTestFiles = (UBound(garrAreaFunction, 2))
                    ' The n − 1 denominator needs at least two rows. For example, values 9 and 11
                    ' have mean 10 and deviation √(2/1) ≈ 1.414.
                    If (UBound(garrAreaFunction, 2)) > 1 Then
                        For rr = 1 To (UBound(garrAreaFunction, 2))
                            sngModulus = (sngModulus + ((garrAreaFunction(5, rr) - sngX) ^ 2))
                        Next
                        sngModulus = System.Math.Sqrt(sngModulus / ((UBound(garrAreaFunction, 2)) - 1))
                    End If
                End If
                ' The header record takes "AF" in field 1, a type code in field 2 and
                ' type-specific data in fields 3 and 4.
                garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "AF", 1, ";")

                Select Case Test.IndenterType
                    Case "Berkovich"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "BE", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        ' The mean tip radius is formatted to three decimals; for example, 12.3456
                        ' becomes "12.346".
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Sphere"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "SP", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Cone"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "CO", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Vickers"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "VI", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Knoop"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "KN", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Cube"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "CU", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Cube45"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "C4", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Punch"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "PU", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.IndenterAngle, 3, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), VB6.Format(sngX, "###0.000"), 4, ";")
                    Case "Cantilever"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "CA", 2, ";")
                        ' For cantilevers, field 3 joins type, length, thickness and width with
                        ' "|" so they fit in one semicolon-delimited field.
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.CantileverType & "|" & Test.CantileverLength & "|" & Test.CantileverThickness & "|" & Test.CantileverWidth, 3, ";")
                    Case "Spring"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "SP", 2, ";")
                    Case "Plate"
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "PL", 2, ";")
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), Test.PlateDiameter, 3, ";")
                    ' Any unlisted type is written as "OT", with no angle or radius fields.
                    Case Else
                        garrAreaFunction(0, 0) = WriteRecord(garrAreaFunction(0, 0), "OT", 2, ";")
                End Select
            Else
                gblProcessCancelled = True
                CreateAreaFile = False
                Call LogActivity("No area function was created.", False, False, False, System.Drawing.Color.Red)
            End If


            'sort by hc
            If gblProcessCancelled = False Then
                ' Rows are sorted by column 1, the depth, before RecalcTipRadius runs, because
                ' that routine works from the depth values.
                Call ArraySort(garrAreaFunction, 1, True)
                If Test.IndenterType = "Berkovich" Or Test.IndenterType = "Cube" Or Test.IndenterType = "Vickers" Or Test.IndenterType = "Cube45" Then
                    RecalcTipRadius(False, False) 'uses hc values 
                End If
                CreateAreaFile = True
            End If
            ' The cancel flag is cleared after use, so callers never see it set by this function.
            gblProcessCancelled = False
        End If

        ' Clearing the progress display also runs when lstFiles is empty, in which case the
        ' function returns False.
        Call ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

        Exit Function

ErrHandler: 
        ' If ProcessError returns 5, execution continues after the failing statement. Any other
        ' result runs the failing statement again through Resume.
        If ProcessError(Err.Number, Err.Description, Err.Source, "creating area function") = 5 Then
            Resume Next
        End If
        Resume
        Resume Next
		
	End Function
End Class
