Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

#Region " Form Methods "

    ''' <summary>
    ''' Writes the header file State.FEModelFile and, beside it with the same base name, the .NOD,
    ''' .PLT, .MTR, .BEM, .CTR and .FRE files. The header and materials files hold one
    ''' "name,value" line per value, in the order OpenFEAModelFile reads them. Each table file
    ''' starts with its heading record 0, then one comma-separated record a line.
    ''' </summary>
    Public Function BuildModelFEA() As Boolean
        'PURPOSE: TO BUILD THE FINITE ELEMENT MODEL FILES FOR THE IBIS FEA SOLVER
        'PRECONDITIONS: Nodes, Plates, Beams, Links and Freedoms ARE ALLOCATED AND FILLED
        'POSTCONDITIONS: CREATES THE HEADER, NODE, PLATE, MATERIAL, BEAM, CONSTRAINT AND FREEDOM FILES

        Dim FEModelFile As System.IO.StreamWriter

        BuildModelFEA = False
        ' For any other FEProgram, no file is opened or written.
        If State.FEProgram = "FEA" Then
            ShowProgress(0, 6, 15, 0, 0, "", "Creating file....", "", False)
            LogActivity("Building model...", False, False, False, State.LogTextColour)

            ' The first five lines are the title block, which is skipped for a DEFAULT model.
            FEModelFile = My.Computer.FileSystem.OpenTextFileWriter(State.FEModelFile, False)
            FEModelFile.WriteLine("IBIS FEA HEADER FILE," & State.FEModelFile)
            FEModelFile.WriteLine("Title," & Test.DetailTitle)
            FEModelFile.WriteLine("Project," & Test.DetailProject)
            FEModelFile.WriteLine("Author," & Test.DetailOperator)
            FEModelFile.WriteLine("Specimen reference," & Test.DetailSpecimenReference)
            FEModelFile.WriteLine("Indenter type," & Test.FEProbeType)
            FEModelFile.WriteLine("Indenter angle," & Test.FEIndenterAngle)
            FEModelFile.WriteLine("Film thickness," & Test.FilmThickness)
            FEModelFile.WriteLine("Residual stress," & Test.FilmResidualStress)
            FEModelFile.WriteLine("Script file," & Test.FEScriptFile)
            FEModelFile.WriteLine("Max load," & Test.FEMaxLoad)
            FEModelFile.WriteLine("Friction," & Test.IndenterFriction)
            FEModelFile.WriteLine("R extent," & rExtent)
            FEModelFile.WriteLine("Z extent," & zExtent)
            FEModelFile.WriteLine("Number of load steps," & NumberOfLoadCases)
            FEModelFile.WriteLine("Load case maximum," & LoadCaseMaximum)
            FEModelFile.Close()

            ' The same names as OpenFEAModelFile and SolveModelFEA use.
            NodeFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".NOD"
            BeamFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".BEM"
            PlateFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".PLT"
            MaterialsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".MTR"
            ConstraintsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".CTR"
            FreedomsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".FRE"

            LogActivity("Writing nodes, plates, beams, links and freedoms...", False, False, False, State.LogTextColour)
            WriteModelTable(NodeFile, Nodes)
            WriteModelTable(PlateFile, Plates)
            WriteModelTable(BeamFile, Beams)
            WriteModelTable(ConstraintsFile, Links)
            WriteModelTable(FreedomsFile, Freedoms)

            ' The first line is a heading.
            FEModelFile = My.Computer.FileSystem.OpenTextFileWriter(MaterialsFile, False)
            FEModelFile.WriteLine("Material,Value")
            FEModelFile.WriteLine("Indenter modulus," & Test.IndenterModulus)
            FEModelFile.WriteLine("Indenter Poissons ratio," & Test.IndenterPoissonsRatio)
            FEModelFile.WriteLine("Friction," & Test.IndenterFriction)
            FEModelFile.WriteLine("Specimen modulus," & Test.SpecimenElasticModulus)
            FEModelFile.WriteLine("Specimen Poissons ratio," & Test.SpecimenPoissonsRatio)
            FEModelFile.WriteLine("Specimen yield stress," & Test.SpecimenYieldStress)
            FEModelFile.WriteLine("Specimen strain index," & Test.SpecimenStrainIndex)
            FEModelFile.WriteLine("Film modulus," & Test.FilmElasticModulus)
            FEModelFile.WriteLine("Film Poissons ratio," & Test.FilmPoissonsRatio)
            FEModelFile.WriteLine("Film yield stress," & Test.FilmYieldStress)
            FEModelFile.WriteLine("Film strain index," & Test.FilmStrainIndex)
            FEModelFile.Close()

            ShowProgress(0, 0, 0, 0, 0, "", " ", "", False)
            BuildModelFEA = True
        End If

    End Function

    ''' <summary>
    ''' Writes every record of a model table, from the heading record 0 on, as one line of its
    ''' fields separated by commas. The readers stop at the first blank line.
    ''' </summary>
    Private Sub WriteModelTable(ByVal FileName As String, ByVal Table As Object(,))
        Dim TableFile As System.IO.StreamWriter
        Dim Record As String

        TableFile = My.Computer.FileSystem.OpenTextFileWriter(FileName, False)
        For i As Integer = 0 To UBound(Table, 2)
            Record = CStr(Table(0, i))
            For j As Integer = 1 To UBound(Table, 1)
                Record = Record & "," & CStr(Table(j, i))
            Next
            TableFile.WriteLine(Record)
        Next
        TableFile.Close()
    End Sub

#End Region

End Class
