' Writes analysis reports for the data files selected in lstFiles into a temporary text file named
' after the test parameter file; the layout depends on ReportStyle. Every per-file style reloads
' each selected file through ReadTestDataFile, which refills the shared garrReadData array. It
' then reads run-level values from the semicolon-separated record in cell (0,0), and per-row
' values by column index from rows tagged "Loading" or "Maximum" in column 0. The AreaFunction
' style reads garrAreaFunction instead. The OPfC style writes a sectioned key=value file.
' gblProcessCancelled is cleared on entry and set again when an append target is missing or OPfC
' finds no usable maximum, which stops further output.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmAnalysis
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' openMode "Overwrite" truncates or creates the temp file, and any other value appends to an
	''' existing one. ReportStyle chooses the Case branch: Detail, Summary, ISO14577, LineSummary,
	''' Comments, AreaFunction or OPfC, while "Ph" opens no file at all.
	''' </summary>
	Sub PrintResults(ByRef openMode As String, ByRef ReportStyle As String)
        ' Cleared first so that a cancellation left by an earlier call cannot suppress this
        ' report; the open logic below may set it again.
        gblProcessCancelled = False

        ' Stays Nothing when no file is opened; every Case that writes closes it and sets it back
        ' to Nothing when it finishes.
        Dim OutPutFile As IO.StreamWriter 'file to write results into
        ' Position value taken from column 15 of a reported row, printed in the Summary and
        ' ISO14577 layouts.
        Dim Pt As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim Ac, Ar As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim E As Single
        ' X is the residual depth from header field 7, and Y is the initial penetration from
        ' header field 4; both are reloaded for each file.
        Dim X, Y As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim Hi As Single
        ' Load at the reported row, from column 7 of garrReadData.
        Dim Clmax As Single
        ' Raw coordinate text from header field 8, printed unparsed in Detail; LineSummary splits
        ' the same field itself.
        Dim coord As String
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim Un, Ue As Single
        ' Rundown sequence text from header field 13; an empty value suppresses the extra Detail
        ' title line.
        Dim Rdt As String
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim hc, h As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim Ei As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim ar2 As Single
        ' Title from header field 2 of the data file; in the AreaFunction branch it instead holds
        ' the indenter code from the area function header.
        Dim retitle As String
        ' Date and time text from header field 9, copied to the report unchanged.
        Dim datetime As String
        ' Counts Loading and Maximum rows within one file, including rows that are not printed, so
        ' increment numbers match row order in the data.
        Dim pointer As Integer
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim etahth As Single
        ' Row index returned by FindMax; the OPfC branch treats 0 as "no maximum found".
        Dim pmaxIndex As Integer
        ' Holds the LineSummary CSV header once, then is reused as the buffer for each data row;
        ' its being empty on the first file is what triggers the header write.
        Dim NULL_Line As String = ""
        ' Index into lstFiles in the file loops, and the row index of garrAreaFunction in the
        ' AreaFunction listing.
        Dim line As Integer
        ' Data row index into the second dimension of garrReadData, where row 0 holds the header
        ' record.
        Dim row As Integer
        ' Column index into the first dimension of garrReadData; it is a Single, so it is
        ' converted to an integer when used as an index.
        Dim column As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim tipAngle As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim t As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim rNorm As Single
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim HIT As Single

        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC77F-4BC9-475F-A8DB-356099A85CC1"'
        Dim xmax_xmax2, Pmax_Pmax2 As Single
        ' Frame compliance from header field 11; 0 is reported as no compliance correction.
        Dim Cf As Single
        ' Column 11 of a reported row; for a Sphere indenter it is printed as the ratio a/R,
        ' otherwise as a radius in um.
        Dim ContactRadius As Single
        Dim Eei As Single
        ' Total depth at the reported row, from column 8.
        Dim hti As Single
        ' Vickers value, taken from column 27 when that column is numeric and otherwise computed
        ' from hardness.
        Dim Hv As Single
        ' ISO14577 time spans: xmax is the elapsed time to the reported row (or to the start of
        ' the hold), and x1 is the time taken by the unloading points that follow.
        Dim xmax, x1 As Single
        ' Plastic depth from area function header field 6, in um; negative means it cannot be
        ' evaluated.
        Dim plastic_delta As Single
        ' X and Y parts of the coordinate field, split for the LineSummary CSV columns.
        Dim coordfinx, coordfiny As String

        ' For "Ph" no writer is created, and since no Case below matches "Ph", the call writes
        ' nothing and shows no message.
        If ReportStyle <> "Ph" Then
            'open results file
            State.TestTempFile = GetBaseName(State.TestParameterFile, ".") & ".tmp"
            ' Only the exact string "Overwrite" truncates the file; any other openMode takes the
            ' append path.
            If openMode = "Overwrite" Then
                ' Append flag False creates the file or empties an existing one.
                OutPutFile = My.Computer.FileSystem.OpenTextFileWriter(State.TestTempFile, False)
            Else
                ' Appending is allowed only onto a file that already exists, so a report can be
                ' added after an earlier one in the same temp file.
                If My.Computer.FileSystem.FileExists(State.TestTempFile) Then
                    OutPutFile = My.Computer.FileSystem.OpenTextFileWriter(State.TestTempFile, True)
                Else
                    ' With no existing file the call is cancelled, and the Else branch at the end
                    ' shows "No temp file found.".
                    OutPutFile = Nothing
                    gblProcessCancelled = True
                End If
            End If
        Else
            OutPutFile = Nothing
        End If

        ' Guards every Case, because each one writes through OutPutFile without checking it for
        ' Nothing.
        If Not gblProcessCancelled Then
            Select Case ReportStyle
                Case "Detail"
                    ' Detail report: one banner with the application name and parameter file, then
                    ' a full block for each reported row of each selected file, then that file's
                    ' analysis settings.
                    OutPutFile.WriteLine("======================")
                    OutPutFile.WriteLine(Setup.SoftwareApplication & vbTab & State.TestParameterFile)
                    OutPutFile.WriteLine("======================")
                    ' Restarted for each report, so it counts only the files read by this call.
                    State.NumberOfFilesRead = 0

                    ' Walks every list entry in order, but only selected entries are read and
                    ' reported.
                    For line = 0 To lstFiles.Items.Count - 1
                        If lstFiles.GetSelected(line) Then
                            State.TestDataFile = lstFiles.Items(line)
                            ' Replaces garrReadData with this file's contents, so every value
                            ' below is re-read for each file and nothing carries over except
                            ' variables that are not reassigned.
                            Call ReadTestDataFile(State.TestDataFile, True)
                            State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                            ' Header record fields used here: 2 title, 3 drift at unload, 4
                            ' initial penetration, 5 drift at max load, 6 initial force, 7
                            ' residual depth, 8 coordinates, 9 date/time, 11 frame compliance, 13
                            ' rundown and 18 regression method.
                            retitle = ReadRecord(garrReadData(0, 0), 2, ";")
                            ' Val yields 0 for a missing or non-numeric field, and the report
                            ' treats 0 as "not applied" for the drift, compliance and
                            ' initial-penetration lines.
                            Hi = Val(ReadRecord(garrReadData(0, 0), 3, ";"))
                            Y = Val(ReadRecord(garrReadData(0, 0), 4, ";"))
                            Un = Val(ReadRecord(garrReadData(0, 0), 5, ";"))
                            Ue = Val(ReadRecord(garrReadData(0, 0), 6, ";"))
                            X = Val(ReadRecord(garrReadData(0, 0), 7, ";"))
                            coord = ReadRecord(garrReadData(0, 0), 8, ";")
                            datetime = ReadRecord(garrReadData(0, 0), 9, ";")
                            Rdt = ReadRecord(garrReadData(0, 0), 13, ";") 'test rundown sequence

                            Cf = Val(ReadRecord(garrReadData(0, 0), 11, ";"))
                            ' Restarted per file, so increment numbers begin at 1 in every file.
                            pointer = 0

                            ' Starts at 1 because row 0 holds the header record rather than
                            ' measurements.
                            For row = 1 To UBound(garrReadData, 2)
                                ' Only Loading and Maximum rows count; rows with any other tag are
                                ' skipped and do not advance pointer.
                                If garrReadData(0, row) = "Loading" Or garrReadData(0, row) = "Maximum" Then
                                    pointer = pointer + 1
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Clmax = Val(garrReadData(7, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    hti = Val(garrReadData(8, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    hc = Val(garrReadData(10, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Eei = Val(garrReadData(12, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    ContactRadius = Val(garrReadData(11, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    h = Val(garrReadData(14, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Ei = Val(garrReadData(13, row))
                                    ' A stored Vickers value in column 27 wins; otherwise it is
                                    ' derived from the hardness in column 14.
                                    If IsNumeric(garrReadData(27, row)) Then
                                        'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                        Hv = Val(garrReadData(27, row))
                                    Else
                                        Hv = VickersHardness(h)
                                    End If
                                    'Reports of loading positions
                                    If Test.AcquisitionUnloadOnIncrements Or garrReadData(0, row) = "Maximum" Then

                                        ' This block is written for every Maximum row, and for
                                        ' Loading rows only when the test unloaded at each
                                        ' increment.
                                        OutPutFile.WriteLine("======================")

                                        OutPutFile.WriteLine("Test results          : " & retitle)
                                        If Rdt <> "" Then
                                            OutPutFile.WriteLine("                      : " & Rdt)
                                        End If

                                        ' For example, pointer 3 on a Maximum row prints
                                        ' "Increment : 3 Maximum", with the tag text taken from
                                        ' column 0.
                                        OutPutFile.WriteLine("Increment             : " & VB6.Format(pointer, "###") & (" " + garrReadData(0, row)))
                                        OutPutFile.WriteLine("======================")
                                        OutPutFile.WriteLine("Date/Time             : " & datetime)
                                        OutPutFile.WriteLine("Coordinates           : " & coord)

                                        OutPutFile.WriteLine("Maximum load (Pt)     : " & VB6.Format(Clmax, "###0.000") & " mN")
                                        OutPutFile.WriteLine("Penetration depth (ht): " & VB6.Format(hti, "###0.00###") & " um")
                                        OutPutFile.WriteLine("Contact depth (hc)    : " & VB6.Format(hc, "###0.00###") & " um")
                                        ' The residual depth comes from the file header, so it is
                                        ' attached only to the Maximum row.
                                        If garrReadData(0, row) = "Maximum" Then
                                            OutPutFile.WriteLine("Residual depth (hr)   : " & VB6.Format(X, "###0.00###") & " um")
                                        End If

                                        ' The meaning of column 11 depends on the indenter: a/R is
                                        ' dimensionless for Sphere, and other types show a radius
                                        ' in um.
                                        Select Case Test.IndenterType
                                            Case "Sphere"
                                                OutPutFile.WriteLine("a/R                   : " & VB6.Format(ContactRadius, "0.00###") & " ")
                                            Case Else
                                                OutPutFile.WriteLine("Contact radius        : " & VB6.Format(ContactRadius, "0.00###") & " um")
                                        End Select
                                        OutPutFile.WriteLine("Hardness (H)          : " & VB6.Format(h, "###0.00##") & " GPa")
                                        OutPutFile.WriteLine("Modulus  (E*)         : " & VB6.Format(Ei, "###0.00##") & " GPa")
                                        ' A numeric Poisson's ratio v turns the reduced value into
                                        ' E by multiplying by (1 - v^2); for example, v = 0.3
                                        ' gives 0.91, so 100 GPa from SpecimenModulus prints as
                                        ' 91.00 GPa. Without a ratio the unscaled E/(1-v2) is
                                        ' printed.
                                        If IsNumeric(Test.SpecimenPoissonsRatio) Then
                                            OutPutFile.WriteLine("Specimen modulus (E)  : " & VB6.Format((1 - Test.SpecimenPoissonsRatio ^ 2) * SpecimenModulus(Ei, Test.IndenterModulus, Test.IndenterPoissonsRatio), "###0.00##") & " GPa @v " & VB6.Format(Test.SpecimenPoissonsRatio, "0.000"))
                                        Else
                                            OutPutFile.WriteLine("Specimen E/(1-v2)     : " & (VB6.Format(SpecimenModulus(Ei, Test.IndenterModulus, Test.IndenterPoissonsRatio), "###0.00##") & " GPa"))
                                        End If
                                        ' Chr(9) puts a tab after the label, unlike the
                                        ' neighbouring Detail lines.
                                        OutPutFile.WriteLine("HV                   : " & (Chr(9) & VB6.Format(Hv, "####0.00#") & " kgF/mm2"))
                                        ' Columns 18 and 19 hold the two work values U(P) and
                                        ' U(E), formatted directly from the array cell.
                                        OutPutFile.WriteLine("U(P)                  : " & (VB6.Format(garrReadData(18, row), "##0.000#") & " nJ"))
                                        OutPutFile.WriteLine("U(E)                  : " & (VB6.Format(garrReadData(19, row), "##0.000#") & " nJ"))
                                    End If
                                End If
                            Next row
                            ' Written once per file after its rows, so ContactRadius and hc used
                            ' below are those of the last Loading or Maximum row read.
                            OutPutFile.WriteLine("======================")
                            OutPutFile.WriteLine("Analysis conditions   : ")
                            OutPutFile.WriteLine("======================")
                            OutPutFile.WriteLine("Analysis type             : " & Test.Analysis_Type)
                            ' Regression method text comes straight from header field 18.
                            OutPutFile.WriteLine("Unloading curve regression: " & ReadRecord(garrReadData(0, 0), 18, ";"))

                            ' These three values come from the current Test settings, not from the
                            ' data file, so they are identical for every file in the report.
                            OutPutFile.WriteLine("Unloading%                : " & VB6.Format(Test.Analysis_UnloadPercent, "###0"))
                            OutPutFile.WriteLine("Beta                      : " & VB6.Format(Test.Indenter_Beta, "###0.00##"))
                            OutPutFile.WriteLine("Eta                       : " & VB6.Format(Test.Indenter_Eta, "##0.00##"))
                            ' A zero drift rate is taken to mean no drift correction and is left
                            ' out.
                            If Un <> 0 Then
                                OutPutFile.WriteLine("Thermal drift :" & vbTab & VB6.Format(Un, "0.00E+000") & " um/sec @ max load")
                            End If
                            If Hi <> 0 Then
                                OutPutFile.WriteLine("Thermal drift :" & vbTab & VB6.Format(Hi, "0.00E+000") & " um/sec @ unload")
                            End If

                            ' A non-zero header compliance is reported as applied together with
                            ' its value; zero prints the not-applied line.
                            If Cf <> 0 Then
                                OutPutFile.WriteLine("Compliance correction applied.")
                                OutPutFile.WriteLine(" Frame compliance         : " & VB6.Format(Cf, "###0.00###") & " um/mN")
                            Else
                                OutPutFile.WriteLine("Compliance correction not applied.")
                            End If

                            ' The initial penetration Y decides the branch, and the initial force
                            ' Ue is printed only alongside it.
                            If Y <> 0 Then
                                OutPutFile.WriteLine("Initial penetration correction applied.")
                                OutPutFile.WriteLine(" Initial force (Pi)       : " & VB6.Format(Ue, "###0.000##") & " mN")
                                OutPutFile.WriteLine(" Initial penetration (hi) : " & VB6.Format(Y, "###0.000##") & " um")
                                OutPutFile.WriteLine(" No data points fitted    : " & VB6.Format(Test.Analysis_hiPoints, "###0") & " points.")
                            Else
                                OutPutFile.WriteLine("No initial penetration correction applied.")
                            End If

                            ' The area correction flag comes from Test, so this section reflects
                            ' current settings rather than anything stored in the data file.
                            If Test.Analysis_AonAiEnable = True Then
                                OutPutFile.WriteLine("Area correction file      : " & Test.AreaFunctionFile)
                                If (Test.IndenterType = "Sphere") Then
                                    ' For Sphere, column 11 is a/R and IndenterAngle holds the
                                    ' radius, so a = ratio × R; for example, 0.1 × 10 um gives a =
                                    ' 1 um and Ac = π ≈ 3.142 um².
                                    Ac = Math.PI * ((ContactRadius * Test.IndenterAngle) ^ 2)
                                Else
                                    ' Other indenters store the radius itself; for example, r = 2
                                    ' um gives Ac = π × 4 ≈ 12.566 um².
                                    Ac = Math.PI * ContactRadius ^ 2
                                End If
                                ' The ideal projected area at contact depth hc, for comparison
                                ' with the measured contact area.
                                Ar = ProjectedArea(Test.IndenterType, Test.IndenterAngle, hc)

                                ' Skipped when the ideal area is zero, to avoid dividing by it;
                                ' for example, Ac 12.566 over Ar 10 prints 1.257.
                                If Ar <> 0 Then
                                    OutPutFile.WriteLine("A/Ai                      : " & VB6.Format((Ac / Ar), "###0.000"))
                                End If
                            Else
                                'no area folder was found in setup file
                                OutPutFile.WriteLine("No area correction file specified.")
                            End If

                            ' The dynamic reference line appears only for the Dynamic analysis
                            ' type.
                            If Test.Analysis_Type = "Dynamic" Then
                                If Test.Analysis_Equalise = True Then
                                    OutPutFile.WriteLine("Dynamic reference file    : " & Test.DynamicReferenceFile)
                                Else
                                    OutPutFile.WriteLine("No dynamic reference file specified.")
                                End If
                            End If
                        End If
                    Next line
                    ' Closed once after all selected files, which flushes the whole report.
                    OutPutFile.Close()
                    OutPutFile = Nothing


                ' Summary report: a title line per file with its rundown, followed by a short
                ' block for each reported row.
                Case "Summary"
                    OutPutFile.WriteLine("======================")
                    OutPutFile.WriteLine("Indentation Test     : " & State.TestParameterFile)
                    OutPutFile.WriteLine("======================")
                    State.NumberOfFilesRead = 0

                    For line = 0 To lstFiles.Items.Count - 1
                        If lstFiles.GetSelected(line) Then
                            State.TestDataFile = lstFiles.Items(line)
                            Call ReadTestDataFile(State.TestDataFile, True)
                            State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                            retitle = ReadRecord(garrReadData(0, 0), 2, ";")
                            Hi = Val(ReadRecord(garrReadData(0, 0), 3, ";"))
                            Y = Val(ReadRecord(garrReadData(0, 0), 4, ";"))
                            Un = Val(ReadRecord(garrReadData(0, 0), 5, ";"))
                            Ue = Val(ReadRecord(garrReadData(0, 0), 6, ";"))
                            X = Val(ReadRecord(garrReadData(0, 0), 7, ";"))
                            datetime = ReadRecord(garrReadData(0, 0), 9, ";")
                            Cf = Val(ReadRecord(garrReadData(0, 0), 11, ";"))
                            Rdt = ReadRecord(garrReadData(0, 0), 13, ";") 'test rundown sequence
                            ' Title and rundown share one tab-separated line that precedes the
                            ' file's row blocks.
                            OutPutFile.WriteLine(retitle & vbTab & Rdt)

                            pointer = 0

                            ' Same row scan as Detail, but E and Ei are read from columns 13 and
                            ' 17, whereas Detail reads its modulus from column 13.
                            For row = 1 To UBound(garrReadData, 2)
                                If garrReadData(0, row) = "Loading" Or garrReadData(0, row) = "Maximum" Then
                                    pointer = pointer + 1
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Clmax = Val(garrReadData(7, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    hti = Val(garrReadData(8, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    h = Val(garrReadData(14, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    E = Val(garrReadData(13, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Ei = Val(garrReadData(17, row))
                                    ' As in Detail, a numeric column 27 is used as HV, and
                                    ' otherwise HV is computed from hardness.
                                    If IsNumeric(garrReadData(27, row)) Then
                                        'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                        Hv = Val(garrReadData(27, row))
                                    Else
                                        Hv = VickersHardness(h)
                                    End If
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Pt = Val(garrReadData(15, row))

                                    'Reports of loading positions
                                    If Test.AcquisitionUnloadOnIncrements Or garrReadData(0, row) = "Maximum" Then
                                        'old report format
                                        OutPutFile.WriteLine("Maximum load (Pt)    : " & vbTab & VB6.Format(Clmax, "###0.000") & " mN")
                                        ' Each value is preceded by a tab so that the numbers line
                                        ' up in a column.
                                        OutPutFile.WriteLine("Maximum depth (ht)   : " & vbTab & VB6.Format(hti, "###0.00#") & " um")
                                        OutPutFile.WriteLine("Position             : " & vbTab & VB6.Format(Pt, "###0.00#") & " um")
                                        OutPutFile.WriteLine("Hardness (H)         : " & vbTab & VB6.Format(h, "###0.00#") & " GPa")
                                        OutPutFile.WriteLine("Combined modulus (E*): " & vbTab & VB6.Format(E, "###0.00#") & " GPa")
                                        OutPutFile.WriteLine("Elastic modulus (E)  : " & vbTab & VB6.Format(Ei, "###0.00#") & " GPa")
                                        OutPutFile.WriteLine("HV                   : " & vbTab & VB6.Format(Hv, "####0.00#") & " kgF/mm2")
                                        ' Work values are formatted straight from the array cells
                                        ' without Val.
                                        OutPutFile.WriteLine("U(P)                 : " & vbTab & VB6.Format(garrReadData(18, row), "##0.000#") & " nJ")
                                        OutPutFile.WriteLine("U(E)                 : " & vbTab & VB6.Format(garrReadData(19, row), "##0.000#") & " nJ")
                                    End If
                                End If
                            Next row
                        End If
                    Next line
                    ' Closed after the last file; no footer is written for this style.
                    OutPutFile.Close()
                    OutPutFile = Nothing

                ' ISO14577 report: test settings from Test first, then per reported row the
                ' analysis settings and the H IT, E IT, C IT or R IT and n IT results, then the
                ' test comments.
                Case "ISO14577"
                    OutPutFile.WriteLine("========================================")
                    OutPutFile.WriteLine("Indentation Test According to ISO 14577 ")
                    OutPutFile.WriteLine("========================================")

                    ' Everything up to the file loop comes from Test and State, so it is written
                    ' once however many files are selected.
                    OutPutFile.WriteLine("File Name                  : " & State.TestParameterFile)
                    OutPutFile.WriteLine("Date and time of test      : " & Test.DetailDate)
                    OutPutFile.WriteLine("Operator                   : " & Test.DetailOperator)
                    OutPutFile.WriteLine("Project                    : " & Test.DetailProject)
                    OutPutFile.WriteLine("Temperature during test    : " & Test.DetailTemperature)
                    OutPutFile.WriteLine("Specimen type              : " & Test.DetailMaterial)
                    OutPutFile.WriteLine("Test piece indentification : " & Test.DetailSpecimenReference)
                    OutPutFile.WriteLine("Indenter identification    : " & Test.IndenterID)
                    OutPutFile.WriteLine("Indenter geometry          : " & Test.IndenterType)
                    ' For a Sphere, IndenterAngle holds the tip radius, so it is labelled in um
                    ' instead of degrees.
                    If (Test.IndenterType = "Sphere") Then
                        OutPutFile.WriteLine("Indenter radius            : " & VB6.Format(Test.IndenterAngle, "###0.000") & " um")
                    Else
                        OutPutFile.WriteLine("Indenter angle             : " & VB6.Format(Test.IndenterAngle, "###0.000") & " deg")
                    End If
                    OutPutFile.WriteLine("Indenter elastic modulus   : " & VB6.Format(Test.IndenterModulus, "####0.00") & " GPa")
                    OutPutFile.WriteLine("Indenter Poisson's ratio   : " & VB6.Format(Test.IndenterPoissonsRatio, "#0.000") & " ")
                    OutPutFile.WriteLine("Test cycle")
                    OutPutFile.WriteLine("Test control method        : " & Test.AcquisitionControlMethod)
                    OutPutFile.WriteLine("Initial contact load       : " & VB6.Format(Test.AcquisitionInitialContactForce, "###0.0000") & " mN")
                    OutPutFile.WriteLine("No. of loading points      : " & VB6.Format(Test.AcquisitionNumberOfIncrements, "###0") & " ")
                    If Test.AcquisitionControlMethod = "Force" Then
                        OutPutFile.WriteLine("Maximum load               : " & VB6.Format(Test.AcquisitionMaximum, "###0") & " mN")
                    Else
                        OutPutFile.WriteLine("Maximum load               : " & VB6.Format(Test.AcquisitionMaximum, "###0") & " mN")
                    End If
                    OutPutFile.WriteLine("Hold at maximum load       : " & VB6.Format(Test.AcquisitionHoldAtMaximum, "###0.00") & " sec") 'these refer to the time held at load, rather than no. data pojnts captured
                    OutPutFile.WriteLine("No. data points at hold    : " & VB6.Format(Test.AcquisitionPointsAtMaximum, "####0") & " ")
                    OutPutFile.WriteLine("No. of unloading points    : " & VB6.Format(Test.AcquisitionNumberOfDecrements, "###0") & " mN")

                    OutPutFile.WriteLine("Hold at maximum unload     : " & VB6.Format(Test.AcquisitionHoldAtMinimum, "###0.00") & " sec")
                    OutPutFile.WriteLine("No. data points at hold    : " & VB6.Format(Test.AcquisitionPointsAtMinimum, "####0") & " ")

                    ' The rate unit follows the control method: mN/s under force control and um/s
                    ' otherwise.
                    OutPutFile.WriteLine("Loading rate method        : " & Test.AcquisitionLoadRateMethod)
                    If Test.AcquisitionControlMethod = "Force" Then
                        OutPutFile.WriteLine("Loading rate value         : " & VB6.Format(Test.AcquisitionLoadRateValue, "####0.000") & " mN/s")
                    Else
                        OutPutFile.WriteLine("Loading rate value         : " & VB6.Format(Test.AcquisitionLoadRateValue, "####0.000") & " um/s")
                    End If

                    '***********************************************************************************************************
                    OutPutFile.WriteLine("Analysis methods")
                    ' Counter restarted before the per-file results section.
                    State.NumberOfFilesRead = 0

                    For line = 0 To lstFiles.Items.Count - 1
                        If lstFiles.GetSelected(line) Then
                            State.TestDataFile = lstFiles.Items(line)
                            Call ReadTestDataFile(State.TestDataFile, True)
                            State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                            ' Same header fields as Detail; several are read but not printed in
                            ' this layout.
                            retitle = ReadRecord(garrReadData(0, 0), 2, ";")
                            Hi = Val(ReadRecord(garrReadData(0, 0), 3, ";"))
                            Y = Val(ReadRecord(garrReadData(0, 0), 4, ";"))
                            Un = Val(ReadRecord(garrReadData(0, 0), 5, ";"))
                            Ue = Val(ReadRecord(garrReadData(0, 0), 6, ";"))
                            X = Val(ReadRecord(garrReadData(0, 0), 7, ";"))
                            coord = ReadRecord(garrReadData(0, 0), 8, ";")
                            datetime = ReadRecord(garrReadData(0, 0), 9, ";")
                            Cf = Val(ReadRecord(garrReadData(0, 0), 11, ";"))

                            ' Restarted per file to count Loading and Maximum rows.
                            pointer = 0

                            For row = 1 To UBound(garrReadData, 2)
                                If garrReadData(0, row) = "Loading" Or garrReadData(0, row) = "Maximum" Then
                                    pointer = pointer + 1
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Clmax = Val(garrReadData(7, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    hti = Val(garrReadData(8, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    h = Val(garrReadData(14, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    E = Val(garrReadData(13, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Ei = Val(garrReadData(17, row))
                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    Pt = Val(garrReadData(15, row))

                                    'Reports of loading positions
                                    If Test.AcquisitionUnloadOnIncrements Or garrReadData(0, row) = "Maximum" Then
                                        '******************************************************************************
                                        'results at other points
                                        '******************************************************************************
                                        xmax_xmax2 = 0
                                        Pmax_Pmax2 = 0
                                        ' Column 1 is the time axis (it is exported as time in
                                        ' OPfC), so this is the elapsed time from the first data
                                        ' row; for example, 120 - 5 = 115.
                                        xmax = garrReadData(1, row) - garrReadData(1, 1)
                                        'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                        x1 = garrReadData(1, CInt(row + Test.AcquisitionNumberOfDecrements)) - garrReadData(1, row)

                                        ' Hold values are computed only on the Maximum row and
                                        ' only when a hold time is set; the row
                                        ' AcquisitionPointsAtMaximum earlier marks the start of
                                        ' the hold.
                                        If Test.AcquisitionHoldAtMaximum > 0 And garrReadData(0, row) = "Maximum" Then
                                            ' The hold start must lie after the first data row,
                                            ' and its depth must be non-zero because it is the
                                            ' divisor below.
                                            If row - Test.AcquisitionPointsAtMaximum > 1 Then
                                                If garrReadData(8, CInt(row - Test.AcquisitionPointsAtMaximum)) <> 0 Then
                                                    ' With a hold, xmax becomes the time up to the start
                                                    ' of the hold instead of up to the reported row.
                                                    xmax = garrReadData(1, CInt(row - Test.AcquisitionPointsAtMaximum)) - garrReadData(1, 1)
                                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                                    xmax_xmax2 = ((garrReadData(8, row) - garrReadData(8, CInt(row - Test.AcquisitionPointsAtMaximum))) / garrReadData(8, CInt(row - Test.AcquisitionPointsAtMaximum))) * 100
                                                    'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                                    Pmax_Pmax2 = ((garrReadData(7, row) - garrReadData(7, CInt(row - Test.AcquisitionPointsAtMaximum))) / garrReadData(7, CInt(row - Test.AcquisitionPointsAtMaximum))) * 100
                                                End If
                                            End If
                                        End If

                                        ' The ratio is U(E)/(U(P)+U(E)) × 100; for example, 3 and
                                        ' 1 give 25%. It falls back to 0 when either value is
                                        ' non-numeric or the sum is zero.
                                        If IsNumeric(garrReadData(18, row)) And IsNumeric(garrReadData(19, row)) Then
                                            ' A zero sum would divide by zero, so it is mapped to
                                            ' 0, which also hides the n IT line.
                                            If garrReadData(18, row) + garrReadData(19, row) <> 0 Then
                                                'UPGRADE_WARNING: Couldn't resolve default property of object garrReadData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                                etahth = (garrReadData(19, row) / (garrReadData(18, row) + garrReadData(19, row))) * 100
                                            Else
                                                etahth = 0
                                            End If
                                        Else
                                            etahth = 0
                                        End If

                                        ' The analysis settings are repeated before every reported
                                        ' row, not once per file.
                                        If Test.Analysis_hiEnable = True Then
                                            OutPutFile.WriteLine("Zero point determination   : " & vbTab & Test.Analysis_hiMethod & " fit using " & VB6.Format(Test.Analysis_hiPoints, "###0") & " points")
                                        Else
                                            'no hi correction applied
                                            OutPutFile.WriteLine("Zero point determination   : " & vbTab & "None applied.")
                                        End If

                                        If Test.Analysis_CfEnable = True Then
                                            ' The compliance shown here is the Test setting, not
                                            ' header field 11 of the data file.
                                            OutPutFile.WriteLine("Compliance correction      : " & vbTab & VB6.Format(Test.Analysis_Cf, "###0.00000") & " um/mN")
                                        Else
                                            OutPutFile.WriteLine("Compliance correction      : " & vbTab & "None applied.")
                                        End If

                                        If Test.Analysis_AonAiEnable = True Then
                                            OutPutFile.WriteLine("Area function file         : " & vbTab & Test.AreaFunctionFile)
                                            ' The area function correction value is shown only for
                                            ' the Maximum row.
                                            If garrReadData(0, row) = "Maximum" Then
                                                OutPutFile.WriteLine("Area function correction   : " & vbTab & VB6.Format(Test.Analysis_AonAi, "###0.00000") & " ")
                                            End If
                                        Else
                                            OutPutFile.WriteLine("Area function correction   : " & vbTab & "None applied.")
                                        End If

                                        If Test.Analysis_Equalise = True Then
                                            OutPutFile.WriteLine("Dynamic reference file     : " & vbTab & Test.DynamicReferenceFile)
                                        Else
                                            OutPutFile.WriteLine("Dynamic reference file     : " & vbTab & "None applied.")
                                        End If

                                        ' Eta is printed as the intercept factor and Beta as the
                                        ' geometry correction.
                                        OutPutFile.WriteLine("Intercept factor           : " & vbTab & VB6.Format(Test.Indenter_Eta, "##0.000"))
                                        OutPutFile.WriteLine("Geometry correction        : " & vbTab & VB6.Format(Test.Indenter_Beta, "##0.000"))

                                        OutPutFile.WriteLine("Maximum load (Pt)          : " & vbTab & VB6.Format(Clmax, "###0.000") & " mN")
                                        OutPutFile.WriteLine("Maximum depth (h)          : " & vbTab & VB6.Format(hti, "###0.00#") & " um")
                                        OutPutFile.WriteLine("Position                   : " & vbTab & VB6.Format(Pt, "###0.00#") & " um")
                                        OutPutFile.WriteLine("Fitting method             : " & vbTab & ReadRecord(garrReadData(0, 0), 18, ";"))
                                        OutPutFile.WriteLine("% unload points            : " & vbTab & VB6.Format(Test.Analysis_UnloadPercent, "###0"))
                                        ' The label joins the maximum setting, xmax, hold time and
                                        ' x1 with "/"; the hardness in GPa is multiplied by 1000
                                        ' to give N/mm², so 2.5 prints as 2500.00.
                                        OutPutFile.WriteLine("H IT (" & Test.IndenterType & ") " & VB6.Format(Test.AcquisitionMaximum, "###0.00#") & "/" & VB6.Format(xmax, "####0.00") & "/" & VB6.Format(Test.AcquisitionHoldAtMaximum, "###0.0##") & "/" & VB6.Format(x1, "####0.00") & " = " & VB6.Format(h * 1000, "#####0.00") & " N/mm^2")
                                        ' The modulus comes from column 17 and is converted to
                                        ' N/mm² with the same factor of 1000.
                                        OutPutFile.WriteLine("E IT (" & Test.IndenterType & ") " & VB6.Format(Test.AcquisitionMaximum, "###0.00#") & "/" & VB6.Format(xmax, "####0.00") & "/" & VB6.Format(Test.AcquisitionHoldAtMaximum, "###0.0##") & "/" & VB6.Format(x1, "####0.00") & " = " & VB6.Format(Ei * 1000, "#####0.00") & " N/mm^2")

                                        ' Without a hold time, xmax_xmax2 and Pmax_Pmax2 stay 0
                                        ' and no C IT or R IT line is written.
                                        If Test.AcquisitionHoldAtMaximum > 0 Then

                                            ' Under force control the depth change during the hold
                                            ' is reported as C IT; otherwise the load change is
                                            ' reported as R IT.
                                            If Test.AcquisitionControlMethod = "Force" Then
                                                OutPutFile.WriteLine("C IT (" & Test.IndenterType & ") " & VB6.Format(Test.AcquisitionMaximum, "###0.00#") & "/" & VB6.Format(xmax, "####0.00") & "/" & VB6.Format(Test.AcquisitionHoldAtMaximum, "###0.0##") & " = " & VB6.Format(xmax_xmax2, "#####0.00") & " %")
                                            Else
                                                OutPutFile.WriteLine("R IT (" & Test.IndenterType & ") " & VB6.Format(Test.AcquisitionMaximum, "###0.00#") & "/" & VB6.Format(xmax, "####0.00") & "/" & VB6.Format(Test.AcquisitionHoldAtMaximum, "###0.0##") & " = " & VB6.Format(Pmax_Pmax2, "#####0.00") & " %")
                                            End If

                                        End If

                                        ' A value of 0, whether from missing data or a zero sum,
                                        ' suppresses the n IT line.
                                        If etahth <> 0 Then
                                            OutPutFile.WriteLine("n IT (" & Test.IndenterType & ") " & VB6.Format(Test.AcquisitionMaximum, "###0.00#") & "/" & VB6.Format(xmax, "####0.00") & " = " & VB6.Format(etahth, "##0.000") & " %")
                                        End If
                                    End If
                                End If
                            Next row
                        End If
                    Next line
                    ' The comment footer is written once after all files.
                    OutPutFile.WriteLine("Comments                   : ")
                    OutPutFile.WriteLine(Test.DetailComments)
                    OutPutFile.Close()
                    OutPutFile = Nothing

                ' LineSummary: a comma-separated file with one header row, then one line per
                ' reported row: title, X, Y and every data column in scientific format.
                Case "LineSummary"
                    OutPutFile.WriteLine("======================")
                    OutPutFile.WriteLine("Indentation Test     : " & vbTab & State.TestParameterFile)
                    OutPutFile.WriteLine("======================")
                    State.NumberOfFilesRead = 0

                    For line = 0 To lstFiles.Items.Count - 1
                        If lstFiles.GetSelected(line) Then
                            State.TestDataFile = lstFiles.Items(line)
                            Call ReadTestDataFile(State.TestDataFile, True)
                            State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                            retitle = ReadRecord(garrReadData(0, 0), 2, ";")

                            ' Starts at row 0 so that the header record can produce the CSV column
                            ' titles.
                            For row = 0 To UBound(garrReadData, 2)
                                If garrReadData(0, row) = "Loading" Or garrReadData(0, row) = "Maximum" Or row = 0 Then
                                    ' The header is built only while NULL_Line is empty on the
                                    ' first file read; later files reach the Else branch, where
                                    ' their row 0 fails the tag test and is skipped.
                                    If NULL_Line = "" And State.NumberOfFilesRead = 1 Then
                                        NULL_Line = " , X, Y,"
                                        ' Column titles are taken from row 0 for every data
                                        ' column, so the header has as many fields as the data
                                        ' lines; the leading " , X, Y," lines up with the title, x
                                        ' and y fields.
                                        For column = 1 To UBound(garrReadData, 1) 'Ensures no of collumns for title reflect the data shown in later lines
                                            NULL_Line = NULL_Line + garrReadData(column, 0) + ","
                                        Next column
                                        OutPutFile.WriteLine(NULL_Line & ",")
                                    Else
                                        ' Maximum rows are written always, and Loading rows only
                                        ' when the test unloaded at each increment.
                                        If (Test.AcquisitionUnloadOnIncrements And garrReadData(0, row) = "Loading") Or garrReadData(0, row) = "Maximum" Then
                                            ' Cleared so that the buffer holds only this row's
                                            ' values.
                                            NULL_Line = ""
                                            For column = 1 To UBound(garrReadData, 1)
                                                ' Each cell goes through the "Scientific" named
                                                ' format, so text cells depend on how VB6.Format
                                                ' treats non-numeric input.
                                                NULL_Line = NULL_Line & VB6.Format(garrReadData(column, row), "Scientific") & ","
                                            Next
                                            ' Field 8 is split on ":" into its first and second
                                            ' parts for the X and Y columns.
                                            coordfinx = ReadRecord(ReadRecord(garrReadData(0, 0), 8, ";"), 1, ":")
                                            coordfiny = ReadRecord(ReadRecord(garrReadData(0, 0), 8, ";"), 2, ":")

                                            ' A leading "(" is removed from the X part; for
                                            ' example, "(12.5" becomes "12.5".
                                            If Mid(coordfinx, 1, 1) = "(" Then
                                                coordfinx = Mid(coordfinx, 2, Len(coordfinx) - 1)
                                            End If
                                            ' A line is written per qualifying row, in the same
                                            ' column order as the header.
                                            OutPutFile.WriteLine(retitle & "," & coordfinx & "," & coordfiny & "," & NULL_Line)
                                        End If
                                    End If
                                End If
                            Next row
                        End If
                    Next line

                    OutPutFile.Close()
                    OutPutFile = Nothing

                ' Comments report: one tab-separated title and rundown line per selected file,
                ' with no row data.
                Case "Comments"
                    OutPutFile.WriteLine("======================")
                    OutPutFile.WriteLine("Indentation Test     : " & State.TestParameterFile)
                    OutPutFile.WriteLine("======================")
                    State.NumberOfFilesRead = 0

                    For line = 0 To lstFiles.Items.Count - 1
                        If lstFiles.GetSelected(line) Then
                            State.TestDataFile = lstFiles.Items(line)
                            Call ReadTestDataFile(State.TestDataFile, True)
                            State.NumberOfFilesRead = State.NumberOfFilesRead + 1

                            retitle = ReadRecord(garrReadData(0, 0), 2, ";")
                            ' These header values are read but only the title and rundown are
                            ' written in this layout.
                            Hi = Val(ReadRecord(garrReadData(0, 0), 3, ";"))
                            Y = Val(ReadRecord(garrReadData(0, 0), 4, ";"))
                            Un = Val(ReadRecord(garrReadData(0, 0), 5, ";"))
                            Ue = Val(ReadRecord(garrReadData(0, 0), 6, ";"))
                            X = Val(ReadRecord(garrReadData(0, 0), 7, ";"))
                            datetime = ReadRecord(garrReadData(0, 0), 9, ";")
                            Cf = Val(ReadRecord(garrReadData(0, 0), 11, ";"))
                            Rdt = ReadRecord(garrReadData(0, 0), 13, ";") 'test rundown sequence
                            OutPutFile.WriteLine(retitle & vbTab & Rdt)
                        End If
                    Next line
                    OutPutFile.Close()
                    OutPutFile = Nothing
                ' AreaFunction report: lists garrAreaFunction rows and, for the indenter codes
                ' checked below, prints the tip truncation, radius and plastic depth.
                Case "AreaFunction"
                    'get area function data - used if R correction is wanted.
                    If Test.AreaFunctionFile <> "" Then
                        ' Without an area function file name, garrAreaFunction keeps whatever it
                        ' already holds, and the report below uses that.
                        ReadArray2FromFile(garrAreaFunction, Test.AreaFunctionFile, True) 'New version that auto-detects Single and configures reads accordingly
                        CheckAFNVersion()
                    Else
                        'do not enforce area function
                    End If

                    ' Header field 2 of the area function holds the indenter code that is tested
                    ' below.
                    retitle = ReadRecord(garrAreaFunction(0, 0), 2, ";")
                    ' The "R" formatting applied here is matched by FormatAreaFunctionArray("U")
                    ' after printing, so the two calls must stay paired.
                    If chkR.Checked = True Then
                        Call FormatAreaFunctionArray("R")
                    Else
                        'do not format
                    End If

                    OutPutFile.WriteLine(Setup.InstrumentOwner)
                    OutPutFile.WriteLine("=========================")
                    ' The report names State.TestAFNFile, while the data is loaded from
                    ' Test.AreaFunctionFile.
                    OutPutFile.WriteLine("Area Function File Report: " & State.TestAFNFile)
                    OutPutFile.WriteLine("=========================")
                    OutPutFile.WriteLine("Indenter type:" & retitle)

                    ' Every row from 0 is listed with columns 1 to 3, each to three decimals.
                    For line = 0 To UBound(garrAreaFunction, 2)
                        OutPutFile.WriteLine(VB6.Format(garrAreaFunction(1, line), "#0.000") & " " & VB6.Format(garrAreaFunction(2, line), "#0.000") & "    " & VB6.Format(garrAreaFunction(3, line), "#0.000"))
                    Next line

                    ' Only these four codes get the tip geometry section; any other code prints
                    ' just the table.
                    If retitle = "BE" Or retitle = "CU" Or retitle = "VI" Or retitle = "C4" Then
                        plastic_delta = Val(ReadRecord(garrAreaFunction(0, 0), 6, ";"))
                        ' The first ":"-separated part of header field 4 is a depth in um shown in
                        ' nm, so 0.05 prints as "50.0 nm".
                        t = Val(ReadRecord((ReadRecord(garrAreaFunction(0, 0), 4, ";")), 1, ":")) 'truncation depth
                        If t <> 0 Then
                            OutPutFile.WriteLine("================== ")
                            ' The text " nm" sits inside the format string, so VB6.Format emits it
                            ' as literal text.
                            OutPutFile.WriteLine("Normalised Radius: " & VB6.Format(t * 1000, "###0.0 nm"))
                        End If

                        ' Truncation value from header field 5, in um.
                        rNorm = Val(ReadRecord(garrAreaFunction(0, 0), 5, ";")) 'truncation radius
                        ' The equivalent cone angle is converted from degrees to radians by ×
                        ' 2π/360, and the radius is rNorm × (1/(1 - sin θ) - 1); for example, θ =
                        ' 60° gives 6.464, so rNorm 0.02 um yields 0.1293 um, printed as 129.3 nm.
                        ar2 = rNorm * ((1 / (1 - (Math.Sin((EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType) * 2 * Math.PI) / 360))) - 1))
                        ' The arctangent in radians is converted back to degrees with 360/(2π).
                        HIT = (360 / (2 * Math.PI)) * Math.Atan(Math.Sqrt(tipAngle / IndenterFactor(Test.IndenterType)))
                        ' The truncation section is printed only when the header gives a non-zero
                        ' truncation value.
                        If rNorm <> 0 Then
                            OutPutFile.WriteLine("================== ")
                            OutPutFile.WriteLine("Truncation  : " & VB6.Format(rNorm * 1000, "###0.0 nm"))
                            OutPutFile.WriteLine("Truncation R: " & VB6.Format(ar2 * 1000, "###0.0 nm"))
                            OutPutFile.WriteLine("Tip Angle   : " & VB6.Format(HIT, "##0.000"))
                        End If

                        ' A zero plastic depth makes RecalcTipRadius run, and field 6 is then read
                        ' again from the header, so that call is expected to refresh
                        ' garrAreaFunction.
                        If plastic_delta = 0 Then
                            RecalcTipRadius(False, False)
                            plastic_delta = Val(ReadRecord(garrAreaFunction(0, 0), 6, ";"))
                        End If
                        ' A negative value is reported as not evaluable; otherwise it is shown in
                        ' nm (× 1000).
                        If plastic_delta < 0 Then
                            OutPutFile.WriteLine("Plastic depth: cannot be evaluated.")
                        Else
                            OutPutFile.WriteLine("Plastic depth: " & VB6.Format(plastic_delta * 1000, "##0.0 nm"))
                        End If

                        OutPutFile.WriteLine("================== ")
                    Else
                        'bespoke area function selected
                    End If

                    ' Undoes the "R" formatting applied before printing when chkR is ticked.
                    If chkR.Checked = True Then
                        Call FormatAreaFunctionArray("U")
                    End If
                    OutPutFile.Close()
                    OutPutFile = Nothing

                ' OPfC export: for each selected file, the curve as indexed load, depth and time
                ' keys, then indenter and fit settings, in [CURVE] and [INDENTER] sections.
                Case "OPfC" 'Oliver Pharr format

                    For line = 0 To lstFiles.Items.Count - 1
                        If lstFiles.GetSelected(line) Then
                            State.NumberOfFilesRead = State.NumberOfFilesRead + 1
                            State.TestDataFile = lstFiles.Items(line)
                            Call ReadTestDataFile(State.TestDataFile, True)

                            ' A return of 0 is treated below as "no maximum found".
                            pmaxIndex = FindMax(garrReadData)

                            ' Files without a maximum, or tests with the calibration and LISA
                            ' indenter types, are refused with a message, and the whole export
                            ' stops.
                            If pmaxIndex <> 0 And Not (Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Or Test.IndenterType = "LISA") Then
                                OutPutFile.WriteLine("[CURVE]")
                                ' The count equals the last row index, which is the number of data
                                ' rows 1 to UBound.
                                OutPutFile.WriteLine("point_count=" & UBound(garrReadData, 2))
                                ' Power-of-ten scale factors matching the units used here: loads
                                ' in mN, depths in um and times in s.
                                OutPutFile.WriteLine("loadfactor=-3")
                                OutPutFile.WriteLine("depthfactor=-6")
                                OutPutFile.WriteLine("timefactor=0")
                                For row = 1 To UBound(garrReadData, 2)
                                    ' Keys are zero-based, so data row 1 is written as load_0,
                                    ' depth_0 and time_0.
                                    OutPutFile.WriteLine("load_" & row - 1 & "=" & garrReadData(7, row))
                                    OutPutFile.WriteLine("depth_" & row - 1 & "=" & garrReadData(8, row))
                                    OutPutFile.WriteLine("time_" & row - 1 & "=" & garrReadData(1, row))
                                Next row
                                OutPutFile.WriteLine("[INDENTER]")
                                OutPutFile.WriteLine("indenter_ny=" & CStr(Test.IndenterPoissonsRatio))
                                OutPutFile.WriteLine("indenter_E_value=" & CStr(Test.IndenterModulus))
                                ' A factor of 9 scales the GPa moduli to pascals.
                                OutPutFile.WriteLine("indenter_E_factor=9")
                                OutPutFile.WriteLine("effective_ny=" & CStr(Test.SpecimenPoissonsRatio))
                                ' The effective modulus and hardness are taken at the maximum-load
                                ' row found by FindMax.
                                OutPutFile.WriteLine("effective_E_value=" & garrReadData(17, pmaxIndex))
                                OutPutFile.WriteLine("effective_E_factor=9")
                                ' The percentage of unloading points; for example, 50% of 40
                                ' decrements gives 20, and CInt rounds halves to even.
                                OutPutFile.WriteLine("fit_points=" & CStr(CInt(Test.Analysis_UnloadPercent * Test.AcquisitionNumberOfDecrements / 100)))
                                OutPutFile.WriteLine("fit_percents_high=100")
                                ' The fit window runs from 100% down to 100 minus the unload
                                ' percent; for example, 50 gives 50.
                                OutPutFile.WriteLine("fit_percents_low=" & CStr(100 - Test.Analysis_UnloadPercent))
                                OutPutFile.WriteLine("radius_Area_Hardness_Index=2")
                                OutPutFile.WriteLine("hardness_value=" & VB6.Format(garrReadData(14, pmaxIndex), "##0.000#"))
                                OutPutFile.WriteLine("hardness_factor=9")
                                OutPutFile.WriteLine("effective_reduced_index=0")
                            Else
                                ' The header record is appended to the message to identify which
                                ' file failed.
                                Call DisplayMessage("Cannot find maximum in data." & garrReadData(0, 0), 0, "Attention")
                                gblProcessCancelled = True
                            End If
                        End If
                        ' After a failure no further files are written, and the file written so
                        ' far is still closed below.
                        If gblProcessCancelled = True Then
                            Exit For
                        End If


                    Next line
                    OutPutFile.Close()
                    OutPutFile = Nothing

            End Select
        Else
            ' Reached when the append target was missing, or when ReportStyle is "Ph", where
            ' gblProcessCancelled stays False and this message does not appear.
            Call DisplayMessage("No temp file found.", 0, "Attention")
        End If

        Exit Sub
PrintResults_Error:
        If ProcessError(Err.Number, Err.Description, Err.Source, "printing results") = 5 Then
            Resume Next
        End If
        Resume

	End Sub
	
End Class
