' Loads a finite-element model, whose nodes carry r and z coordinates, from a comma-separated text
' file into the form's shared test settings and its node and plate arrays, then prepares the
' load-step script that goes with it. OpenASYModelFile reads a fixed run of header records, then
' scans the remaining lines and keeps running state between them, so each element is tagged with
' the element type and part number set by earlier lines. PrepareScriptFile relies on
' State.FEModelFile, which OpenASYModelFile sets, to name its script copy, and it recounts the
' load cases the header also supplied.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

    'FE model variables...common to all models

    Private Function OpenASYModelFile(ByRef FileName As String) As Boolean

        '***REVISIONS:***********************************************
        'V098     25-11-2003   Initialize probe type from header information
        '************************************************************
        Dim L As Integer, M As Integer, N As Integer
        Dim c As Integer
        Dim Node As Integer, d As Integer, e As Integer, F As Integer, H As Integer
        Dim InputLine As String, NodeZ As Single, NodeR As Single
        Dim LogText As System.IO.StreamReader

        NodeZ = 0.0#
        NodeR = 0.0#
        ForceNode = 0
        ResultsFile = ""
        InputLine = ""

        'reset progress halt button
        gblProcessCancelled = False
        ' The model path is stored and the arrays are cleared before the existence check, so a
        ' missing file still leaves the previous model's data reset.
        State.FEModelFile = FileName
        UpdateWindowCaptions()
        InitialiseArrays(True, True, True, True, True)

        If My.Computer.FileSystem.FileExists(FileName) Then
            LogText = My.Computer.FileSystem.OpenTextFileReader(FileName)

            LogActivity("Header file opened: " & Trim$(FileName), False, False, False, State.LogTextColour)

            ' UCase makes the DEFAULT test case-insensitive. Both branches consume exactly five
            ' lines, so the probe type is always read from line six whichever branch runs.
            If UCase$(GetBaseName(FileName, ".")) <> "DEFAULT" Then
                InputLine = LogText.ReadLine
                ' Each header record keeps only its second comma-separated field. For example, a
                ' record such as "Title,Run A" yields "Run A".
                Test.DetailTitle = ReadRecord(LogText.ReadLine(), 2, ",")
                Test.DetailProject = ReadRecord(LogText.ReadLine(), 2, ",")
                Test.DetailOperator = ReadRecord(LogText.ReadLine(), 2, ",")
                Test.DetailSpecimenReference = ReadRecord(LogText.ReadLine(), 2, ",")
            Else
                InputLine = LogText.ReadLine
                InputLine = LogText.ReadLine
                InputLine = LogText.ReadLine
                InputLine = LogText.ReadLine
                InputLine = LogText.ReadLine
            End If
            Test.FEProbeType = ReadRecord(LogText.ReadLine(), 2, ",")
            Test.FEIndenterAngle = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            Test.FilmThickness = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            Test.FilmResidualStress = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            Test.FEScriptFile = ReadRecord(LogText.ReadLine(), 2, ",")
            Test.FEMaxLoad = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            Test.IndenterFriction = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            rExtent = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            zExtent = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            ' These two values from the header are overwritten when PrepareScriptFile recounts
            ' them from the script.
            NumberOfLoadCases = Val(ReadRecord(LogText.ReadLine(), 2, ","))
            LoadCaseMaximum = Val(ReadRecord(LogText.ReadLine(), 2, ","))

            PresentFilmThickness = Test.FilmThickness
            PresentrExtent = rExtent
            PresentzExtent = zExtent

            'create the results file name  
            ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".R001"

            'read all the node and plate data
            'precede these lines with a letter for "Nodes" or "Plates"
            M = 0
            ' nNode and nPlate count only the nodes and elements accepted below, not every N or E
            ' line in the file.
            nNode = 0
            L = 0
            nPlate = 0
            ' Finally closes the reader even when CInt or CSng throws on a malformed record. The
            ' exception still leaves the function, so no return value is set on that path.
            Try
            Do While LogText.EndOfStream = False
                InputLine = LogText.ReadLine
                If InputLine = "" Then       'Blank (filter)
                ElseIf Mid$(InputLine, 1, 2) = "N," Then    'Node (filter)
                    Node = CInt(ReadRecord(InputLine, 2, ","))
                    NodeR = CSng(ReadRecord(InputLine, 3, ","))
                    NodeZ = CSng(ReadRecord(InputLine, 4, ","))
                    ' And binds tighter than Or, so a node is kept only when its z has the same
                    ' sign as zExtent, with z = 0 kept on either side. If zExtent is 0, no node
                    ' passes. For example, "N,12,0.5,-1.0" is kept only when zExtent is negative.
                    If NodeZ <= 0 And zExtent < 0 Or NodeZ >= 0 And zExtent > 0 Then

                        ' ReDim Preserve can resize only the last dimension, so each node is
                        ' stored as a column: row 0 holds the number, row 1 holds r and row 2
                        ' holds z.
                        ReDim Preserve Nodes(2, UBound(Nodes, 2) + 1)
                        Nodes(0, UBound(Nodes, 2)) = Node
                        Nodes(1, UBound(Nodes, 2)) = NodeR
                        Nodes(2, UBound(Nodes, 2)) = NodeZ
                        ' If several nodes lie at r = 0, z = 0, the last one read wins. ForceNode
                        ' stays 0 if none does.
                        If Nodes(1, UBound(Nodes, 2)) = 0 And Nodes(2, UBound(Nodes, 2)) = 0 Then ForceNode = CInt(Nodes(0, UBound(Nodes, 2)))   'Node at indenter tip
                        nNode = nNode + 1
                    Else
                    End If

                ElseIf Mid$(InputLine, 1, 4) = "TYPE" Then
                    ' M keeps the latest element type, and only elements read while it equals 1
                    ' become plates.
                    M = Val(ReadRecord(InputLine, 2, ","))

                ElseIf Mid$(InputLine, 1, 4) = "MAT," Then
                    ' The material of the elements that follow: 2 for the specimen, 3 for the film.
                    N = CInt(Val(ReadRecord(InputLine, 2, ",")))

                ElseIf Mid$(InputLine, 1, 2) = "E," And M = 1 Then     'Element  (filter)
                    ' L numbers the accepted elements from 1 in file order and becomes the plate's
                    ' sequence entry.
                    L = L + 1
                    C = CInt(Val(ReadRecord(InputLine, 2, ",")))
                    d = CInt(Val(ReadRecord(InputLine, 3, ",")))
                    e = CInt(Val(ReadRecord(InputLine, 4, ",")))
                    F = CInt(Val(ReadRecord(InputLine, 5, ",")))

                    ' Plates columns are 0 = 4, 1 = element sequence count L, 2 = 1, 3 = material, 4 to 7
                    ' = the four node fields, and 8 = the stiffness flag.
                    ReDim Preserve Plates(8, UBound(Plates, 2) + 1)
                    Plates(0, UBound(Plates, 2)) = 4
                    Plates(1, UBound(Plates, 2)) = L
                    Plates(2, UBound(Plates, 2)) = 1
                    Plates(3, UBound(Plates, 2)) = N
                    Plates(4, UBound(Plates, 2)) = C
                    Plates(5, UBound(Plates, 2)) = d
                    Plates(6, UBound(Plates, 2)) = e
                    Plates(7, UBound(Plates, 2)) = F
                    Plates(8, UBound(Plates, 2)) = 0 'initialise the flag used to control plate stiffness matrix multiplication
                    nPlate = nPlate + 1

                    'Material Properties
                    'Part 1: indenter/tip;
                    'Part 2: specimen substrate/layer 1;
                    'Part 3: film/layer 2 or inhomogeneous substrate/layer 3
                ElseIf Mid$(InputLine, 1, 2) = "MP" Then
                    ' MP lines also overwrite N. Column 3 of any later plate therefore takes the
                    ' part number from whichever MAT, MP or TB line came last.
                    N = CInt(Val(ReadRecord(InputLine, 3, ",")))
                    If N = 1 Then 'Part 1: indenter/tip
                        ' Field 2 names the property. Only EX (modulus) and PRXY (Poisson's ratio)
                        ' are stored, and any other property is ignored.
                        Select Case ReadRecord(InputLine, 2, ",")
                            Case "EX"
                                Test.IndenterModulus = Val(ReadRecord(InputLine, 4, ","))
                        End Select
                        Select Case ReadRecord(InputLine, 2, ",")
                            Case "PRXY"
                                Test.IndenterPoissonsRatio = Val(ReadRecord(InputLine, 4, ","))
                        End Select
                    ElseIf N = 2 Then
                        Select Case ReadRecord(InputLine, 2, ",")  'Part 2: substrate/layer 1
                            Case "EX"
                                Test.SpecimenElasticModulus = Val(ReadRecord(InputLine, 4, ","))
                        End Select
                        Select Case ReadRecord(InputLine, 2, ",")
                            Case "PRXY"
                                Test.SpecimenPoissonsRatio = Val(ReadRecord(InputLine, 4, ","))
                        End Select
                    ElseIf N = 3 Then 'Part 3: film/layer 2 or inhomogeneous substrate/layer 3
                        Select Case ReadRecord(InputLine, 2, ",")
                            Case "EX"
                                Test.FilmElasticModulus = Val(ReadRecord(InputLine, 4, ","))
                        End Select
                        Select Case ReadRecord(InputLine, 2, ",")
                            Case "PRXY"
                                Test.FilmPoissonsRatio = Val(ReadRecord(InputLine, 4, ","))
                        End Select
                    End If

                ElseIf Mid$(InputLine, 1, 3) = "TB," Then
                    ' The table's material, field 3, is the part its TBDATA lines belong to.
                    N = CInt(Val(ReadRecord(InputLine, 3, ",")))
                ElseIf Mid$(InputLine, 1, 6) = "TBDATA" Then 'line starting with TBDATA
                    ' The part is that of the TB line before: 2 for the specimen and 3 for the
                    ' film. Fields 3 and 4 give the yield stress and strain index.
                    If N = 2 Then 'if N = 2 assign Specimen Yield and Strain index
                        ' A TBDATA line read before any TB line uses whatever N was left by MAT or
                        ' MP lines.
                        Test.SpecimenYieldStress = Val(ReadRecord(InputLine, 3, ","))
                        Test.SpecimenStrainIndex = Val(ReadRecord(InputLine, 4, ","))
                    End If

                        ' If several TBDATA lines follow one TB line, the last one sets the stored
                        ' values.
                        If N = 3 Then 'if N = 3 assign Film Yield and Strain index
                            Test.FilmYieldStress = Val(ReadRecord(InputLine, 3, ","))
                            Test.FilmStrainIndex = Val(ReadRecord(InputLine, 4, ","))
                        End If

                End If
            Loop
            Finally
                LogText.Close()
            End Try

            'Get the maximum Node Number
            MaxNodeNumber = 0
            ' The scan covers columns 1 upward of the node array, so column 0 is never compared.
            ' MaxNodeNumber stays 0 if no node was added.
            For H = 1 To UBound(Nodes, 2)
                If Nodes(0, H) > MaxNodeNumber Then MaxNodeNumber = CInt(Nodes(0, H))
            Next H

            OpenASYModelFile = True

        Else
            ' When the file is missing, calculation and result creation are disabled so they
            ' cannot run against the arrays that were just cleared.
            cmdCalculate.Enabled = False
            cmdCreateResult.Enabled = False
            LogActivity("File Open Error. ", False, False, False, Color.Red)

            OpenASYModelFile = False
        End If


    End Function

    Public Function PrepareScriptFile() As Boolean

        Dim InputLine As String, LogText As System.IO.StreamReader


        ' The script named in the model header is preferred. The program's bundled LoadSteps.scp
        ' is used only when that file does not exist, with ST7 and STT sharing the Strand7 copy.
        ScriptFile = Test.FEScriptFile

        If Not My.Computer.FileSystem.FileExists(ScriptFile) Then

            If State.FEProgram = "ST7" Then ScriptFile = My.Application.Info.DirectoryPath & "\Strand7\LoadSteps.scp"
            If State.FEProgram = "STT" Then ScriptFile = My.Application.Info.DirectoryPath & "\Strand7\LoadSteps.scp"
            If State.FEProgram = "FEA" Then ScriptFile = My.Application.Info.DirectoryPath & "\FEA\LoadSteps.scp"
            If State.FEProgram = "ASY" Then ScriptFile = My.Application.Info.DirectoryPath & "\Ansys\LoadSteps.scp"

        End If

        ' The working script is always named after the model file, for example a model named
        ' Model.asy gets Model.scp in the same folder. The header's script path is replaced by
        ' this name even if no source script is found.
        Test.FEScriptFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".scp"

        ' The counts are zeroed first, so they stay 0 when no script exists. In that case the
        ' load-case text boxes are left unchanged.
        NumberOfLoadCases = 0
        LoadCaseMaximum = 0

        If My.Computer.FileSystem.FileExists(ScriptFile) Then 'open the script file (external file) and read it line by line

            ' Full paths are compared without regard to case, so the copy is skipped when the
            ' source already is the model's own script file, rather than copying a file onto
            ' itself.
            If Not String.Equals(System.IO.Path.GetFullPath(ScriptFile), System.IO.Path.GetFullPath(Test.FEScriptFile), StringComparison.OrdinalIgnoreCase) Then My.Computer.FileSystem.CopyFile(ScriptFile, Test.FEScriptFile, True)

            txtFEScriptFile.Text = FormatCaption("", Test.FEScriptFile, 40)

            LogText = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)
            IncrementNumber = 0

            Do While LogText.EndOfStream = False

                InputLine = LogText.ReadLine

                ' Only the first field of each line is checked, and State.TestForceApplication
                ' ends up holding the first field of the script's last line.
                State.TestForceApplication = ReadRecord(InputLine, 1, ",")    'if first word in line (record is...
                'Loading, Unloading, Maximum

                If State.TestForceApplication = "Loading" Or State.TestForceApplication = "Unloading" Or State.TestForceApplication = "Maximum" Then
                    'test is a loading or reloading test
                    'increase the increment number each time

                    IncrementNumber = IncrementNumber + 1
                    ' Each Loading, Unloading or Maximum line counts as one load case, and the
                    ' last Maximum line marks the peak. For example, Loading, Loading, Maximum,
                    ' Unloading gives 4 cases with the maximum at 3.
                    If State.TestForceApplication = "Maximum" Then LoadCaseMaximum = IncrementNumber

                End If

            Loop

            NumberOfLoadCases = IncrementNumber

            LogText.Close()

            ' The load-case range defaults to the whole script, from 1 to the counted total.
            txtLoadCaseStart.Text = "1"
            txtLoadCaseFinish.Text = NumberOfLoadCases
        End If

    End Function

End Class
