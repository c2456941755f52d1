' Turns finite-element results saved beside the model file into one output chosen on the form: a
' comma-separated text table, a Grapher plot, a Surfer map, a plot in the form's own plot window,
' or a numbered test data array. PostProcessor first asks where to save, naming the default from
' the chosen format. It then builds a header from the option buttons and stress check boxes. Next
' it reads the per-load-case displacement (.Dnnn) or stress (.Rnnn) files, or the depth-force
' (.DPH) file, and writes one row per selected node or record. The form-level flags iErr and
' gblProcessCancelled carry failures from stage to stage, so later stages run only while iErr is
' 0, and the final export runs only when nothing was cancelled.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

#Region "Reports Processors"

    ''' <summary>
    ''' Runs the whole export in one pass. cmdCreateResult is disabled at the start and enabled
    ''' again at the end, but only on the path where a model file is open.
    ''' </summary>
    Public Sub PostProcessor()

        'PURPOSE: Parse results from model file and creates output files

        Dim FileNumberString As Single
        ' x and y take the radial and axial displacement parsed from a .D file for the current
        ' node and load case.
        Dim x, y As Single
        Dim ReadStream As StreamReader
        Dim WriteStream As StreamWriter
        Dim Response As String
        Dim LoadCase As Integer
        Dim NumberFormat As String
        Dim n As Integer
        Dim NodeNumber As Integer
        ' Sized only when the plot window is chosen, from RecordCount rows by ColumnCount columns,
        ' and then filled from the written text file.
        Dim OutputArray(,) As Object
        Dim ColumnCount As Integer
        Dim r, z As Single
        ' Values read straight from a .R file: radial, axial, hoop and r-z shear stress, from the
        ' fields starting at characters 10, 22, 34 and 46.
        Dim sR_G, sZ_G, sQ_G, tRZ_G As Single
        ' Values derived from the four read stresses: the three principal stresses, then von
        ' Mises, Tresca and hydrostatic stress.
        Dim s1_A, s2_A, s3_A, sVM_A, sHyd_A, sTr_A As Single
        Dim Index As Integer
        Dim FileLabel, FileResultsTitle As String
        Dim FileNumber As Integer
        Dim RecordCount As Integer
        Dim TextLine As String
        Dim DepthIncrement, DepthFinish As Single
        Dim ForceMaximum As Single
        Dim ForceIncrement As Single
        ' Declared Single so they can drive For loops that step by +1 or -1.
        Dim LoadCaseStart, LoadCaseFinish, LoadCaseStep As Single
        Dim TimeStep As Single
        Dim TimeMaximum As Single
        Dim CurDesign As Single

        ' Zeroing the stress values means a node that has no matching line in the first file read
        ' gets zeros in its row.
        sR_G = 0
        RecordCount = 0
        sQ_G = 0
        tRZ_G = 0
        sZ_G = 0
        sHyd_A = 0
        s1_A = 0
        s2_A = 0
        s3_A = 0
        sVM_A = 0
        sTr_A = 0
        FileNumberString = 0

        ' CurDesign is passed to CreateMap only when the Surfer output is chosen.
        CurDesign = Val(txtGridType.Text)

        cmdCreateResult.Enabled = False

        ' File names are cleared so that names from an earlier run never carry into this one.
        ResultsFile = ""

        OutputFile = ""
        GrapherFile = ""
        SurferFile = ""
        GridFile = ""
        MacroFile = ""

        TextLine = ""
        FileResultsTitle = ""

        ' Maximum(1, Minimum(NumberOfLoadCases, ...)) keeps each typed value in the range 1 to
        ' NumberOfLoadCases. For example, with 5 load cases a typed 0 becomes 1 and a typed 9
        ' becomes 5.
        LoadCaseStart = Maximum(1, Minimum(NumberOfLoadCases, Val(txtLoadCaseStart.Text)))
        LoadCaseFinish = Maximum(1, Minimum(NumberOfLoadCases, Val(txtLoadCaseFinish.Text)))

        ' When start is larger than finish, the loops run backwards. For example, start 5 and
        ' finish 2 give cases 5, 4, 3, 2, and the output columns appear in that order.
        If LoadCaseStart <= LoadCaseFinish Then
            LoadCaseStep = 1
        Else
            LoadCaseStep = -1
        End If

        ' LoadCase must start at 0 because the P-h branch for IBIS reuses it as a running step
        ' counter.
        LoadCase = 0

        ' Both flags are reset here, because every later stage tests them to decide whether to go
        ' on.
        gblProcessCancelled = False
        iErr = 0

        FileLabel = ""
        NumberFormat = ""

        ' Without a model file nothing is read or written, and only the message at the end is
        ' shown.
        If State.FEModelFile <> "" Then
            If iErr = 0 Then
                If optIBIS.Checked Then
                    ' In IBIS mode the output takes a numbered extension such as base.001. When
                    ' CountTestDataFile returns 0, the number in FileNumberString is used as it
                    ' is; otherwise that number plus 1 is used. For example, 3 becomes base.004.
                    State.TestDataFile = My.Computer.FileSystem.GetName(State.TestParameterFile)
                    FileNumber = CountTestDataFile(State.TestParameterFile, FileNumberString)
                    If FileNumber = 0 Then
                        State.TestDataFile = GetBaseName(State.TestDataFile, ".") & "." & VB6.Format(FileNumberString, "000")
                    Else
                        State.TestDataFile = GetBaseName(State.TestDataFile, ".") & "." & VB6.Format(FileNumberString + 1, "000")
                    End If
                    ' SaveDiskFile returns the chosen path. An empty result is treated as a
                    ' cancelled dialog by the test below.
                    Response = SaveDiskFile("Data files  (" & GetBaseName(State.TestDataFile, ".") & ".*)|" & GetBaseName(State.TestDataFile, ".") & ".*|*.*|*.*", State.TestDataFile, False, True)
                ElseIf optGrapher.Checked Then
                    State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & ".grf"
                    Response = SaveDiskFile("Grapher Files (*.grf)|*.grf", State.TestDataFile, False, True)
                ElseIf optSurfer.Checked Then
                    State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & ".srf"
                    Response = SaveDiskFile("Surfer Files (*.srf)|*.srf", State.TestDataFile, False, True)
                Else
                    State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & ".txt"
                    Response = SaveDiskFile("Text Files (*.txt)|*.txt", State.TestDataFile, False, True)
                End If

                ' An empty Response skips all processing and ends in the cancelled message.
                If Response <> "" Then
                    If optIBIS.Checked Then
                        OutputFile = Response
                    Else
                        ' For every format except IBIS, the table is always written to a .txt file
                        ' of the same base name. For example, choosing run.grf gives OutputFile
                        ' run.txt, and the Grapher file is built from that table.
                        OutputFile = GetAbsolutePathName(Response) & GetBaseName(Response, ".") & ".txt"
                    End If

                    ' The grid, Surfer and Grapher names all derive from OutputFile, so they sit
                    ' in the same folder and share its base name.
                    GridFile = GetAbsolutePathName(OutputFile) & GetBaseName(OutputFile, ".") & ".grd"
                    SurferFile = GetAbsolutePathName(OutputFile) & GetBaseName(OutputFile, ".") & ".srf"
                    GrapherFile = GetAbsolutePathName(OutputFile) & GetBaseName(OutputFile, ".") & ".grf"

                    ' Keeps the name as chosen. The IBIS export at the end saves garrReadData
                    ' under this name.
                    State.TestDataFile = Response

                    NumberFormat = ""
                    iErr = 0
                    ' Builds the header and counts the columns for one load case. The row-writing
                    ' loops below must add their values in the same order.
                    If optStresses.Checked Or optDisplacements.Checked Or optSurfaceD.Checked Or optSurface.Checked Or optAxis.Checked Then
                        If optDisplacements.Checked Or optSurfaceD.Checked Then
                            If (optDisplacements.Checked) Then
                                ' The columns are the original r and z, then the displacement read
                                ' from the file (dr, dz), then the deformed position (rd = r + dr,
                                ' zd = z + dr's axial counterpart).
                                NumberFormat = "r,z,dr,dz,rd,zd,"
                                ColumnCount = 6

                            End If
                            If optSurfaceD.Checked Then
                                ' Surface displacement rows hold only the deformed position of
                                ' each node, with no coordinates.
                                NumberFormat = "rd ,zd,"
                                ColumnCount = 2

                            End If

                        Else
                            If optStresses.Checked Then
                                ' Each coordinate prefix ("r,z,", "r  ,", "  z,") is exactly four
                                ' characters long. This lets Mid(NumberFormat, 5, ...) cut the
                                ' coordinate labels off when more load cases are added to the
                                ' header.
                                NumberFormat = "r,z,"
                                ColumnCount = 2
                            End If
                            If optSurface.Checked Then
                                NumberFormat = "r  ,"
                                ColumnCount = 1
                            End If
                            If optAxis.Checked Then
                                NumberFormat = "  z,"
                                ColumnCount = 1
                            End If
                            ' The tests run in a fixed order, SR, SQ, SZ, RZ, S1, S2, S3, VM, TR,
                            ' HY, and the values written at the end of the stress loop follow the
                            ' same order.
                            If chksr.Checked Then
                                NumberFormat = NumberFormat & "SR,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chkshoop.Checked Then
                                NumberFormat = NumberFormat & "SQ,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chksz.Checked Then
                                NumberFormat = NumberFormat & "SZ,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chktrz.Checked Then
                                NumberFormat = NumberFormat & "RZ,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chkS1.Checked Then
                                NumberFormat = NumberFormat & "S1,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chkS2.Checked Then
                                NumberFormat = NumberFormat & "S2,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chkS3.Checked Then
                                NumberFormat = NumberFormat & "S3,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chkVM.Checked Then
                                NumberFormat = NumberFormat & "VM,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chkTR.Checked Then
                                NumberFormat = NumberFormat & "TR,"
                                ColumnCount = ColumnCount + 1
                            End If
                            If chkHydrostatic.Checked Then
                                NumberFormat = NumberFormat & "HY,"
                                ColumnCount = ColumnCount + 1
                            End If

                        End If

                        ' Drops the trailing comma. For example, "r,z,SR,VM," becomes "r,z,SR,VM".
                        NumberFormat = Mid(NumberFormat, 1, Len(NumberFormat) - 1)

                        If optStresses.Checked Or optSurface.Checked Or optAxis.Checked Then
                            ' A stress format with no stress box ticked has nothing to write, so
                            ' the run is cancelled and iErr blocks the later stages.
                            If Not (chkTR.Checked Or chkVM.Checked Or chkS3.Checked Or chkS2.Checked Or chkS1.Checked Or chktrz.Checked Or chkshoop.Checked Or chksr.Checked Or chksz.Checked Or chkHydrostatic.Checked) Then
                                DisplayMessage("No stress selected for output. ", 0, "Attention")
                                gblProcessCancelled = True
                                iErr = 1
                            End If
                        End If
                    Else
                        ' Depth-force output always has the two columns h and P.
                        NumberFormat = "h,P"
                        ColumnCount = 2
                    End If

                    If iErr = 0 Then

                        ShowProgress(0, 1, 3, 0, 0, "", "Creating data file....", "", False)

                        ' The .RSLT file must exist for any format, although the values themselves
                        ' are read from the .Dnnn, .Rnnn or .DPH files.
                        ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
                        If Not My.Computer.FileSystem.FileExists(ResultsFile) Then
                            LogActivity("Results text file not found: " & Trim(ResultsFile), False, False, True, Color.Red)
                            iErr = 1
                            gblProcessCancelled = True
                        End If
                    End If

                    If (optDisplacements.Checked Or optSurfaceD.Checked) And iErr = 0 Then
                        If NumberOfLoadCases > 0 Then

                            ' The node loop runs from 1 to UBound. Row 0 of Nodes holds the node
                            ' number, row 1 holds r and row 2 holds z.
                            nNode = UBound(Nodes, 2)
                            nPlate = UBound(Plates, 2)
                            nBeam = UBound(Beams, 2)

                            FileResultsTitle = NumberFormat

                            RecordCount = 0

                            'Create the final data file with 1 line per node and force
                            'reading every node and applicable load case.
                            WriteStream = My.Computer.FileSystem.OpenTextFileWriter(OutputFile, False)
                            For n = 1 To nNode
                                NodeNumber = Nodes(0, n)
                                r = Nodes(1, n)
                                z = Nodes(2, n)

                                'Omit all but symmetry nodes
                                If z = 0 And optSurfaceD.Checked Or optDisplacements.Checked Then
                                    'Proportion of elements completed
                                    ShowProgress(0, n, nNode - 1, 0, 0, "", "Reading data file....", "", False)

                                    TextLine = ""

                                    ' A separate file is opened and scanned for each load case, so
                                    ' one output row collects the values for every case in the
                                    ' range.
                                    For LoadCase = LoadCaseStart To LoadCaseFinish Step LoadCaseStep
                                        ' The header is rebuilt for each node, but it is written
                                        ' only once, before the first row.
                                        If LoadCase = LoadCaseStart Then
                                            FileResultsTitle = NumberFormat
                                        Else
                                            If optDisplacements.Checked Then
                                                ' Later cases add only the displacement labels. For
                                                ' example, two cases give
                                                ' "r,z,dr,dz,rd,zd,dr,dz,rd,zd".
                                                FileResultsTitle = FileResultsTitle & "," & Mid(NumberFormat, 5, Len(NumberFormat) - 4)
                                            End If
                                            If optSurfaceD.Checked Then
                                                FileResultsTitle = FileResultsTitle & "," & NumberFormat
                                            End If
                                        End If
                                        ' The file for load case 3 is the model base name with the
                                        ' extension .D003.
                                        ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".D" & VB6.Format(LoadCase, "000")

                                        If My.Computer.FileSystem.FileExists(ResultsFile) Then
                                            ReadStream = My.Computer.FileSystem.OpenTextFileReader(ResultsFile)
                                            ' The first three lines are headers and are skipped.
                                            FileLabel = ReadStream.ReadLine
                                            FileLabel = ReadStream.ReadLine
                                            FileLabel = ReadStream.ReadLine
                                            Do While Not ReadStream.EndOfStream
                                                FileLabel = ReadStream.ReadLine

                                                ' Fixed-width records: the node number is in
                                                ' characters 1 to 8, and the two displacements start
                                                ' at characters 10 and 22, each 12 wide.
                                                If NodeNumber = Val(Mid(FileLabel, 1, 8)) Then
                                                    x = Val(Mid(FileLabel, 10, 12))
                                                    y = Val(Mid(FileLabel, 22, 12))
                                                    ' The scan stops at the first line whose node number
                                                    ' matches.
                                                    Exit Do
                                                End If
                                            Loop
                                            ReadStream.Close()
                                        End If
                                        If optDisplacements.Checked Then
                                            ' Four values are written per load case. For example,
                                            ' r = 2 and x = 0.01 give a deformed radius of 2.01.
                                            TextLine = TextLine & VB6.Format(x, "0.00000E+00") & "," & VB6.Format(y, "0.00000E+00") & "," & VB6.Format(x + r, "0.00000E+00") & "," & VB6.Format(y + z, "0.00000E+00") & ","
                                        End If
                                        If optSurfaceD.Checked Then
                                            TextLine = TextLine & VB6.Format(x + r, "0.00000E+00") & "," & VB6.Format(y + z, "0.00000E+00") & ","
                                        End If

                                    Next LoadCase

                                    ' RecordCount is 0 only before the first data row, so the
                                    ' header is written exactly once.
                                    If RecordCount = 0 Then
                                        WriteStream.WriteLine(FileResultsTitle) 'Write labels for file heading
                                    End If

                                    If optDisplacements.Checked Then
                                        ' The original coordinates are put in front once per row,
                                        ' before the values of all the load cases.
                                        TextLine = VB6.Format(r, "0.00000E+00") & "," & VB6.Format(z, "0.00000E+00") & "," & TextLine
                                    End If

                                    ' Removes the comma left after the last value.
                                    TextLine = Mid(TextLine, 1, Len(TextLine) - 1)

                                    WriteStream.WriteLine(TextLine)

                                    RecordCount = RecordCount + 1

                                End If
                            Next n

                            WriteStream.Close()
                            iErr = 0

                        Else
                            LogActivity("No load cases found: " & Trim(ResultsFile), False, False, True, Color.Red)
                            gblProcessCancelled = True
                        End If
                    End If
                    ' Same pattern as the displacement branch, but it reads .Rnnn stress files and
                    ' works out the derived stresses for each match.
                    If (optStresses.Checked Or optSurface.Checked Or optAxis.Checked) And iErr = 0 Then
                        'Write results to text file
                        If NumberOfLoadCases > 0 Then

                            WriteStream = My.Computer.FileSystem.OpenTextFileWriter(OutputFile, False) 'Open the data file
                            NumberOfColumns = 0
                            NodeNumber = 0
                            RecordCount = 0

                            nNode = UBound(Nodes, 2)
                            nPlate = UBound(Plates, 2) - 1
                            nBeam = UBound(Beams, 2) - 1

                            For n = 1 To nNode
                                'Proportion of elements completed
                                ShowProgress(0, n, nNode, 0, 0, "", "Reading data file....", "", False)
                                Index = 0
                                NodeNumber = Nodes(0, n)
                                ' GetNodeXYZ fills NodeCoordinates, with r at index 0 and z at
                                ' index 1.
                                GetNodeXYZ(NodeNumber, NodeCoordinates)

                                r = NodeCoordinates(0)
                                z = NodeCoordinates(1)

                                ' Stress output keeps nodes with z <= 0. Axis output keeps nodes
                                ' with r = 0, and surface output keeps nodes with z = 0; And binds
                                ' tighter than Or in that test.
                                If optStresses.Checked Then
                                    If z <= 0 Then Index = 1
                                Else
                                    If r = 0 And optAxis.Checked Or z = 0 And optSurface.Checked Then Index = 1
                                End If

                                If Index > 0 Then

                                    If optStresses.Checked Then
                                        ' The coordinates are written with the default conversion
                                        ' of Single to String, not in the scientific format used
                                        ' for the stresses.
                                        TextLine = r & "," & z & ","
                                    End If

                                    If optSurface.Checked Then
                                        TextLine = r & ","
                                    End If

                                    If optAxis.Checked Then
                                        TextLine = z & ","
                                    End If

                                    For LoadCase = LoadCaseStart To LoadCaseFinish Step LoadCaseStep

                                        If LoadCase = LoadCaseStart Then
                                            FileResultsTitle = NumberFormat
                                        Else
                                            ' For example, header "r,z,SR,VM" over two cases
                                            ' becomes "r,z,SR,VM,SR,VM". For surface output, "r
                                            ' ,SR" adds "SR" for each further case.
                                            FileResultsTitle = FileResultsTitle & "," & Mid(NumberFormat, 5, Len(NumberFormat) - 4)
                                        End If
                                        ' Load case 12 is read from the model base name with the
                                        ' extension .R012.
                                        ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".R" & VB6.Format(LoadCase, "000")

                                        If My.Computer.FileSystem.FileExists(ResultsFile) Then
                                            ReadStream = My.Computer.FileSystem.OpenTextFileReader(ResultsFile)
                                            FileLabel = ReadStream.ReadLine
                                            FileLabel = ReadStream.ReadLine
                                            FileLabel = ReadStream.ReadLine
                                            Do While Not ReadStream.EndOfStream
                                                FileLabel = ReadStream.ReadLine

                                                If NodeNumber = Val(Mid(FileLabel, 1, 8)) Then
                                                    sR_G = Val(Mid(FileLabel, 10, 12))
                                                    sZ_G = Val(Mid(FileLabel, 22, 12))
                                                    sQ_G = Val(Mid(FileLabel, 34, 12))
                                                    tRZ_G = Val(Mid(FileLabel, 46, 12))

                                                    ' Principal stresses in the r-z plane come from the
                                                    ' centre and radius of Mohr's circle, and the hoop
                                                    ' stress is taken as the third principal. For
                                                    ' example, sR = 100, sZ = 0 and tRZ = 0 give a
                                                    ' centre of 50 and a radius of 50, so s1 = 100 and
                                                    ' s3 = 0.
                                                    s1_A = (sR_G + sZ_G) / 2 + System.Math.Sqrt(((sR_G - sZ_G) / 2) ^ 2 + tRZ_G ^ 2)
                                                    s2_A = sQ_G
                                                    s3_A = (sR_G + sZ_G) / 2 - System.Math.Sqrt(((sR_G - sZ_G) / 2) ^ 2 + tRZ_G ^ 2)

                                                    ' Von Mises stress from the three principals. For s1
                                                    ' = 100 and s2 = s3 = 0 it is sqrt((10000 + 0 +
                                                    ' 10000) / 2) = 100. Tresca below is the largest
                                                    ' principal difference, also 100, and the
                                                    ' hydrostatic stress is their mean, 33.3.
                                                    sVM_A = System.Math.Sqrt(((s1_A - s2_A) ^ 2 + (s2_A - s3_A) ^ 2 + (s3_A - s1_A) ^ 2) / 2)
                                                    sTr_A = Maximum(System.Math.Abs(s1_A - s2_A), Maximum(System.Math.Abs(s2_A - s3_A), System.Math.Abs(s3_A - s1_A)))
                                                    sHyd_A = (s1_A + s2_A + s3_A) / 3

                                                    Exit Do
                                                End If
                                            Loop
                                            ReadStream.Close()
                                        End If

                                        ' Values are appended in the same order as the check boxes
                                        ' added labels to the header, once per load case.
                                        If chksr.Checked Then TextLine = TextLine & VB6.Format(sR_G, "0.00000E+00") & ","
                                        If chkshoop.Checked Then TextLine = TextLine & VB6.Format(sQ_G, "0.00000E+00") & ","
                                        If chksz.Checked Then TextLine = TextLine & VB6.Format(sZ_G, "0.00000E+00") & ","
                                        If chktrz.Checked Then TextLine = TextLine & VB6.Format(tRZ_G, "0.00000E+00") & ","
                                        If chkS1.Checked Then TextLine = TextLine & VB6.Format(s1_A, "0.00000E+00") & ","
                                        If chkS2.Checked Then TextLine = TextLine & VB6.Format(s2_A, "0.00000E+00") & ","
                                        If chkS3.Checked Then TextLine = TextLine & VB6.Format(s3_A, "0.00000E+00") & ","
                                        If chkVM.Checked Then TextLine = TextLine & VB6.Format(sVM_A, "0.00000E+00") & ","
                                        If chkTR.Checked Then TextLine = TextLine & VB6.Format(sTr_A, "0.00000E+00") & ","
                                        If chkHydrostatic.Checked Then TextLine = TextLine & VB6.Format(sHyd_A, "0.00000E+00") & ","

                                    Next LoadCase

                                    ' The header is written just before the first node row, using
                                    ' the header built from the full load-case range.
                                    If RecordCount = 0 Then
                                        WriteStream.WriteLine(FileResultsTitle) 'Write labels for file heading
                                    End If
                                    TextLine = Mid(TextLine, 1, Len(TextLine) - 1)

                                    WriteStream.WriteLine(TextLine)

                                    RecordCount = RecordCount + 1
                                End If
                            Next n

                            WriteStream.Close()
                            WriteStream = Nothing
                            iErr = 0
                        Else
                            LogActivity("No load cases found: " & Trim(ResultsFile), False, False, True, Color.Red)
                            gblProcessCancelled = True
                        End If
                    End If

                    If optPh.Checked And iErr = 0 Then
                        'Read data for force and depth

                        RecordCount = 0

                        ' The P-h branch reads a single file instead of one file per load case.
                        If NumberOfLoadCases > 0 And iErr = 0 Then

                            ' The .DPH file has the header line "h,P", then one comma-separated
                            ' record per line: field 1 is depth and field 2 is force.
                            ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".DPH"

                            If My.Computer.FileSystem.FileExists(ResultsFile) Then

                                ReadStream = My.Computer.FileSystem.OpenTextFileReader(ResultsFile)
                                WriteStream = My.Computer.FileSystem.OpenTextFileWriter(OutputFile, False)
                                ' Reads and drops the "h,P" header line.
                                FileLabel = ReadStream.ReadLine

                                If optIBIS.Checked And optPh.Checked Then
                                    ' The IBIS array is indexed as (field, record). Record 0 holds
                                    ' a label with the elastic modulus and yield stress in its
                                    ' 13th ';' field. Record 1 is an "IC" point with zero step
                                    ' count, force and depth. Fields 2 and 7 carry force, and
                                    ' fields 3 and 8 carry depth.
                                    ResetDataFileArray()
                                    garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "FEA: E: " & Test.SpecimenElasticModulus & " Y: " & Test.SpecimenYieldStress, 13, ";")
                                    ' ReDim Preserve can only grow the last dimension, which is
                                    ' why records, not fields, are added along it.
                                    ReDim Preserve garrReadData(30, 1)
                                    garrReadData(0, 1) = "IC"
                                    garrReadData(1, 1) = 0
                                    garrReadData(2, 1) = 0
                                    garrReadData(3, 1) = 0
                                    garrReadData(7, 1) = 0
                                    garrReadData(8, 1) = 0
                                    ' The running maximum starts at zero, so the first positive
                                    ' force is marked as loading.
                                    ForceSensor.ValueMaximum = 0 'Set force to zero at beginning of load cases
                                    DepthSensor.ValueMaximum = 0  'Set depth to zero for each load cases
                                End If

                                ' Text, Grapher and plot-window output all need the
                                ' comma-separated table. RecordCount = 1 counts the header line.
                                If optText.Checked And optPh.Checked _
                                    Or optGrapher.Checked And optPh.Checked _
                                    Or optPlotWindow.Checked And optPh.Checked Then
                                    ShowProgress(0, 2, 3, 0, 0, "", "Creating output text file...", "", False)
                                    LogActivity("Creating output text file: " & OutputFile, False, False, False, State.LogTextColour)
                                    WriteStream.WriteLine(NumberFormat)
                                    RecordCount = 1
                                End If

                                Do While Not ReadStream.EndOfStream
                                    FileLabel = ReadStream.ReadLine()

                                    ' Force is taken from field 2 and depth from field 1. The
                                    ' depth's sign is flipped, so -0.5 is stored as 0.5.
                                    ForceSensor.ValuePresent = Val(ReadRecord(FileLabel, 2, ","))
                                    DepthSensor.ValuePresent = -Val(ReadRecord(FileLabel, 1, ","))

                                    'Write depth and force readings to text file

                                    If optText.Checked And optPh.Checked _
                                    Or optGrapher.Checked And optPh.Checked _
                                    Or optPlotWindow.Checked And optPh.Checked Then
                                        WriteStream.WriteLine(VB6.Format(DepthSensor.ValuePresent, "0.00000E+00") & "," & VB6.Format(ForceSensor.ValuePresent, "0.00000E+00"))

                                        RecordCount = RecordCount + 1
                                    End If

                                    If optIBIS.Checked And optPh.Checked Then
                                        ' Adds one record for each line read from the file.
                                        ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)
                                        ' Each new force maximum is marked Loading, and any force
                                        ' below the maximum is marked Unloading. At the first
                                        ' drop, the record before it changes from Loading to
                                        ' Maximum. For example, forces 1, 2, 3, 2.5 give Loading,
                                        ' Loading, Maximum, Unloading. A force equal to the
                                        ' maximum gets no label.
                                        If ForceSensor.ValuePresent > ForceSensor.ValueMaximum Then
                                            ForceSensor.ValueMaximum = ForceSensor.ValuePresent
                                            garrReadData(0, UBound(garrReadData, 2)) = "Loading"
                                        End If
                                        If ForceSensor.ValuePresent < ForceSensor.ValueMaximum Then
                                            If garrReadData(0, UBound(garrReadData, 2) - 1) = "Loading" Then
                                                garrReadData(0, UBound(garrReadData, 2) - 1) = "Maximum"
                                            End If
                                            garrReadData(0, UBound(garrReadData, 2)) = "Unloading"
                                        End If
                                        ' The time column counts the load steps: 1, 2, 3... after the IC point at 0.
                                        LoadCase = LoadCase + 1
                                        garrReadData(1, UBound(garrReadData, 2)) = LoadCase
                                        garrReadData(2, UBound(garrReadData, 2)) = ForceSensor.ValuePresent
                                        garrReadData(3, UBound(garrReadData, 2)) = DepthSensor.ValuePresent
                                        garrReadData(7, UBound(garrReadData, 2)) = ForceSensor.ValuePresent
                                        garrReadData(8, UBound(garrReadData, 2)) = DepthSensor.ValuePresent
                                        ' RecordCount becomes the number of records in the array,
                                        ' including records 0 and 1.
                                        RecordCount = UBound(garrReadData, 2) + 1
                                    End If

                                Loop

                                ReadStream.Close()
                                WriteStream.Close()
                            Else
                                LogActivity("Result file not found: " & ResultsFile, False, False, True, Color.Red)
                                gblProcessCancelled = True
                            End If

                        Else
                            LogActivity("No load cases", False, False, True, Color.Red)
                            gblProcessCancelled = True
                        End If
                    End If
                Else
                    LogActivity("No load cases found: " & Trim(ResultsFile), False, False, True, Color.Red)
                    gblProcessCancelled = True
                End If
            End If

            ' Any stage that left iErr non-zero is logged here, whether or not the run was
            ' cancelled.
            If iErr <> 0 Then
                LogActivity("Error closing model file. ", False, False, True, Color.Red)
            End If

            If gblProcessCancelled Then
                DisplayMessage("Writing results to file cancelled.", 0, "Attention")
            Else

                ' Surfer settings come from the form. For example, txtr = 10 and
                ' txtMaximumIterations = 100 give an increment of 0.1. The depth increment is txtz
                ' divided by the same iteration count.
                If optSurfer.Checked Then
                    ShowProgress(0, 3, 3, 0, 0, "", "Creating map file....", "", False)

                    TimeMaximum = 0
                    TimeStep = Val(txtr.Text)
                    ForceIncrement = TimeStep / Val(txtMaximumIterations.Text)
                    ForceMaximum = 0
                    DepthFinish = Val(txtz.Text)
                    DepthIncrement = DepthFinish / Val(txtMaximumIterations.Text)

                    TextLine = ""

                    ' TextLine is passed in empty, and its content is logged when CreateMap
                    ' returns False.
                    If CreateMap(OutputFile, "C", CurDesign, TimeMaximum, _
                        ForceIncrement, TimeStep, ForceMaximum, DepthIncrement, DepthFinish, _
                        cmbFEIndenterType.Text, TextLine, "FE", True) Then

                        LogActivity("Map file saved: " & SurferFile, False, False, False, State.LogTextColour)

                    Else
                        LogActivity("Map file creation error: " & SurferFile & vbCrLf & TextLine, False, False, False, Color.Red)
                    End If
                End If

                If optGrapher.Checked Then
                    TextLine = ""

                    ShowProgress(0, 3, 3, 0, 0, "", "Creating Grapher file....", "", False)

                    ' The curve count is the number of load cases in the range. For example, cases
                    ' 5 to 2 give Abs(2 - 5) + 1 = 4. Both axis labels are taken from the first
                    ' two header fields.
                    If optAxis.Checked Then
                        CreateGrapherFile(OutputFile, GrapherFile, 0, 2, ReadRecord(NumberFormat, 1, ","), ReadRecord(NumberFormat, 2, ","), Math.Abs(LoadCaseFinish - LoadCaseStart) + 1, True, 1, TextLine, True)
                    End If

                    If optSurface.Checked Then
                        CreateGrapherFile(OutputFile, GrapherFile, 0, 2, ReadRecord(NumberFormat, 1, ","), ReadRecord(NumberFormat, 2, ","), Math.Abs(LoadCaseFinish - LoadCaseStart) + 1, True, 1, TextLine, True)
                    End If

                    If optSurfaceD.Checked Then
                        CreateGrapherFile(OutputFile, GrapherFile, 1, 2, ReadRecord(NumberFormat, 1, ","), ReadRecord(NumberFormat, 2, ","), Math.Abs(LoadCaseFinish - LoadCaseStart) + 1, True, 1, TextLine, True)
                    End If

                    ' For displacement output the axes are header fields 5 and 6, which are the
                    ' deformed rd and zd columns.
                    If optDisplacements.Checked Then
                        CreateGrapherFile(OutputFile, GrapherFile, 5, 6, ReadRecord(NumberFormat, 5, ","), ReadRecord(NumberFormat, 6, ","), Math.Abs(LoadCaseFinish - LoadCaseStart) + 1, False, 1, TextLine, True)
                    End If

                    If optPh.Checked Then
                        ' The P-h file is one curve, h and P, whatever the load-case range.
                        CreateGrapherFile(OutputFile, GrapherFile, 1, 2, ReadRecord(NumberFormat, 1, ","), ReadRecord(NumberFormat, 2, ","), 1, False, 1, TextLine, True)
                    End If

                    LogActivity("Results saved: " & GrapherFile, False, False, False, State.LogTextColour)

                End If

                If optPlotWindow.Checked Then
                    ' RecordCount counts every line written, including the header row, and
                    ' ColumnCount is the column count for one load case.
                    ReDim OutputArray(RecordCount - 1, ColumnCount - 1)

                    'Copy results into OutputArray for display in Plot window
                    ReadArray2FromFile(OutputArray, OutputFile, False)

                    Plot0.IsActive = True
                    State.PlotCurrent = 0
                    Plot0.Visible = True

                    ' The plot uses the first two header labels as its X and Y columns, drawn as
                    ' points with no joining lines.
                    Plot0.XAxis = ReadRecord(NumberFormat, 1, ",")
                    Plot0.YAxis = ReadRecord(NumberFormat, 2, ",")
                    Plot0.Mask = "All"
                    Plot0.Lines = False
                    Plot0.Points = True
                    PreparePlotData(0, OutputArray, Plot0.XAxis, Plot0.YAxis, True, Plot0.Mask)
                    ShowPlotData(0, True, True, True, True)

                End If

                ' Saves the array built in the P-h branch under the name chosen in the save
                ' dialog.
                If optIBIS.Checked Then
                    ShowProgress(0, 3, 3, 0, 0, "", "Creating data file....", "", False)
                    SaveArray2ToFile(garrReadData, State.TestDataFile, False)
                    LogActivity("Results file saved: " & State.TestDataFile, False, False, False, State.LogTextColour)

                    DisplayMessage("Data file created: " & State.TestDataFile, 0, "Attention")
                End If

                If optText.Checked Then
                    DisplayMessage("Results written to text file: " & OutputFile, 0, "Attention")
                    LogActivity("Results file saved: " & OutputFile, False, False, False, State.LogTextColour)
                End If

                ' Passing zeros clears the progress display once the export is finished.
                ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
            End If

            ' The button comes back on whether the run ended in success, an error or a cancel.
            cmdCreateResult.Enabled = True
        Else
            DisplayMessage("No model file open.  ", 0, "Attention")
        End If

    End Sub

#End Region
End Class
