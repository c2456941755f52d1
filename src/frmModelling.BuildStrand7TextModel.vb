' Writes a Strand7 text model exchange file for an indentation test when the selected FE program
' is "STT". The single method writes each section in a fixed order: header and model information,
' group, freedom case, load case and coordinate system definitions, then nodes, beams, plates,
' plate angles, links, restraints, the indenter force, properties, stress-strain tables and
' finally solver increments taken from a script file. Geometry comes from the two-dimensional
' arrays Nodes, Beams, Plates, Links and Freedoms. Material values come from Test. The output path
' and program choice come from State.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

#Region " Form Variables "

    'FE model build:

#End Region

#Region " Form Methods "

    ''' <summary>
    ''' Returns True only after the whole file has been written and closed. If State.FEProgram is
    ''' not "STT", nothing is written and the Boolean default of False is returned. No error handler
    ''' is present, so any failure while opening, writing or reading a file is raised to the caller.
    ''' </summary>
    Public Function BuildModelSTT() As Boolean
        'PURPOSE: TO BUILD THE FINITE ELEMENT MODEL FROM THE MAIN APPLICATION SOFTWARE
        '       THE MODEL FILE IS WRITTEN DIRECTLY. THE PLATE ANGLES MUST BE ADDED AFTER THE MESH ELEMENTS
        '       ARE WRITTEN
        'ASSUMPTIONS:   THE FILM FOLLOWS THE SUBSTRATE PROFILE AT AN INITIAL DISTANCE FILMTHICKNESS AND REMAINS PARALLEL
        '               TO THE COATING-SUBSTRATE INTERFACE AS THE DEPTH INCREASES.
        'PRECONDITIONS: ASSUMES THAT THE ALL INITIAL SPECIMEN AND FILM GEOMETERY ARE CORRECTLY STORED IN THE DATABASE
        'POSTCONDITIONS: CREATES A VALID FE TEXT FILE AND SAVES IT TO A FILE.
        'ERROR CONDITIONS: ANY FAILURE OF FILE OPERATIONS OR READING DATA FROM THE DB

        Dim DX, DY, DZ, RX, RY, RZ As String
        ' Also holds each record read from the solver script, so it is still empty at the first
        ' ReadRecord call before the loop.
        Dim InputString As String = ""  'Describes the next record in the model generation file
        ' Declared outside the plate loop, so its value carries over from one element to the next.
        Dim PlateType As String = ""
        Dim g As Integer
        Dim ScriptFile As System.IO.StreamReader
        Dim FEModelFile As System.IO.StreamWriter
        Dim oString As String                                   'This string is passed to logactivity which routes log records to the diagnostic
        '       window and if required to the log report files
        Dim TempBoolean1 As Boolean, TempBoolean2 As Boolean, TempBoolean3 As Boolean 'passed to logactivity.

#Region "Main Module"
        If State.FEProgram = "STT" Then
            'Set up the file
            ShowProgress(0, 6, 15, 0, 0, "", "Creating file....", "", False)
            oString = "Building model..."

            ' All three flags are False for this progress message and are handed to LogActivity as
            ' variables rather than literals.
            TempBoolean1 = False
            TempBoolean2 = False
            TempBoolean3 = False
            LogActivity(oString, TempBoolean1, TempBoolean2, TempBoolean3, State.LogTextColour)

            ' The False argument means any existing file at State.FEModelFile is overwritten, not
            ' appended to.
            FEModelFile = My.Computer.FileSystem.OpenTextFileWriter(State.FEModelFile, False)
            ' Joins the test parameters into one semicolon-separated text, with two fixed zeros in
            ' the seventh and eighth positions. The text is stored in the model's Reference field
            ' so the settings travel with the file.
            ReferenceString = Test.DetailSpecimenReference & " ;" & Test.FEProbeType & ";" & _
                CStr(Test.FEIndenterAngle) & ";" & CStr(Test.FilmThickness) & ";" & CStr(rExtent) & ";" & CStr(zExtent) & ";" & _
                CStr(0) & ";" & CStr(0) & ";" & CStr(Test.FilmResidualStress) & ";" & Test.FEScriptFile & ";" & CStr(Test.FEMaxLoad) & ";" & CStr(Test.IndenterFriction) & _
                ";" & CStr(NumberOfLoadCases) & ";" & CStr(LoadCaseMaximum)

            'Define the Analysis case
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ STRAND7 MODEL EXCHANGE FILE")
            FEModelFile.WriteLine("")
            'Model information
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ MODEL INFORMATION")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("   FileFormat           STRAND7.2.3.8")
            FEModelFile.WriteLine("   ModelName            " & Chr(34) & My.Computer.FileSystem.GetName(State.TestParameterFile) & Chr(34))
            FEModelFile.WriteLine("   Title                " & Chr(34) & Test.DetailTitle & Chr(34))
            FEModelFile.WriteLine("   Project              " & Chr(34) & Test.DetailProject & Chr(34))
            FEModelFile.WriteLine("   Author               " & Chr(34) & Test.DetailOperator & Chr(34))
            FEModelFile.WriteLine("   Reference            " & Chr(34) & ReferenceString & Chr(34))
            FEModelFile.WriteLine("   Comments             " & Chr(34) & "Default Test" & Chr(34))
            FEModelFile.WriteLine("")
            'Group definitions
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ GROUP DEFINITIONS")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("   Group                    1    16711680   " & Chr(34) & " \\Model" & Chr(34))
            FEModelFile.WriteLine("")
            'Freedom case definitions
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ FREEDOM CASE DEFINITIONS")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("   FreedomCase              1       0       0   " & Chr(34) & "Freedom Case 1" & Chr(34))
            FEModelFile.WriteLine("      DZ  RX  RY  RZ")
            FEModelFile.WriteLine(" ")
            'Load case definitions
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ LOAD CASE DEFINITIONS")
            FEModelFile.WriteLine(" ")
            FEModelFile.WriteLine("   LoadCase                 1       1   " & Chr(34) & "Load Case 1" & Chr(34))
            FEModelFile.WriteLine("     LCInclude              3")
            FEModelFile.WriteLine("")

            FEModelFile.WriteLine("")
            'Coordinate system definitions
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ COORDINATE SYSTEM DEFINITIONS")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("   CoordSys                 1   " & Chr(34) & "Global XYZ" & Chr(34) & "  GlobalXYZ")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("")
            'Node coordinates
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ NODE COORDINATES")
            FEModelFile.WriteLine("")

            ' Index 0 of the second dimension is skipped in this loop and in every element loop
            ' below, so entity data starts at column 1. Row 0 is the node number and rows 1 and 2
            ' are its X and Y coordinates. The "@@@@" format right-aligns a value in four
            ' characters, so 7 becomes "   7". Each coordinate is first written in 14-decimal
            ' scientific form and then right-aligned in 20 characters, so 0.5 becomes "
            ' 5.00000000000000E-1". Z is always written as zero.
            For i As Integer = 1 To UBound(Nodes, 2)
                FEModelFile.WriteLine("   Node                  " & VB6.Format(Nodes(0, i), "@@@@") & "    " & VB6.Format(VB6.Format(Nodes(1, i), "0.00000000000000E+0"), "@@@@@@@@@@@@@@@@@@@@") & "     " & VB6.Format(VB6.Format(Nodes(2, i), "0.00000000000000E+0"), "@@@@@@@@@@@@@@@@@@@@") & "     " & VB6.Format(VB6.Format(0, " 0.00000000000000E+0"), "@@@@@@@@@@@@@@@@@@@@"))
            Next
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ BEAM ELEMENTS")
            FEModelFile.WriteLine("")

            For i As Integer = 1 To UBound(Beams, 2)
                ' Rows 0 to 4 of each beam are written in order, each right-aligned to four
                ' characters.
                FEModelFile.WriteLine("   Beam                  " & VB6.Format(Beams(0, i), "@@@@") & "    " & VB6.Format(Beams(1, i), "@@@@") & "    " & VB6.Format(Beams(2, i), "@@@@") & "    " & VB6.Format(Beams(3, i), "@@@@") & "    " & VB6.Format(Beams(4, i), "@@@@"))
            Next
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ PLATE ELEMENTS")
            FEModelFile.WriteLine("")

            For i As Integer = 1 To UBound(Plates, 2)
                ' A type code of 4 gives a Quad4 record and 3 gives a Tri3 record. Any other code
                ' reuses the previous element's keyword, or an empty keyword if it is the first
                ' element.
                If Plates(0, i) = 4 Then PlateType = "Quad4"
                If Plates(0, i) = 3 Then PlateType = "Tri3"
                ' Rows 1 to 7 are written for both element kinds, so a Tri3 record carries the
                ' same seven fields as a Quad4.
                FEModelFile.WriteLine("   " & PlateType & "                 " & VB6.Format(Plates(1, i), "@@@@") & "    " & VB6.Format(Plates(2, i), "@@@@") & "    " & VB6.Format(Plates(3, i), "@@@@") & "    " & VB6.Format(Plates(4, i), "@@@@") & _
                    "    " & VB6.Format(Plates(5, i), "@@@@") & "    " & VB6.Format(Plates(6, i), "@@@@") & "    " & VB6.Format(Plates(7, i), "@@@@"))
            Next

            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ PLATE LOCAL ANGLES")
            FEModelFile.WriteLine("")

            ' The angles are written in a separate pass after all plate records, keyed by the
            ' plate number in row 1. Only non-zero angles in row 8 are emitted, formatted with two
            ' decimals, so 45 becomes "45.00".
            For i As Integer = 1 To UBound(Plates, 2)
                If Plates(8, i) <> 0 Then FEModelFile.WriteLine("   PlAngle               " & VB6.Format(Plates(1, i), "@@@@") & "        " & VB6.Format(Plates(8, i), "###0.00"))
            Next

            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ MASTER-SLAVE LINKS")
            FEModelFile.WriteLine(" ")

            For i As Integer = 1 To UBound(Links, 2)
                ' Each restrained direction appears as "+DX", "+DY" or "+DZ" when its flag in rows
                ' 4 to 6 equals 1. Otherwise three spaces are written so the record columns stay
                ' aligned.
                If Links(4, i) = 1 Then DX = "+DX" Else DX = "   "
                If Links(5, i) = 1 Then DY = "+DY" Else DY = "   "
                If Links(6, i) = 1 Then DZ = "+DZ" Else DZ = "   "
                ' Rows are written in the order 0, 1, 3, 2, so row 3 precedes row 2 in the output
                ' record.
                FEModelFile.WriteLine("   MasterSlaveLink       " & VB6.Format(Links(0, i), "@@@@") & "    " & VB6.Format(Links(1, i), "@@@@") & "    " & VB6.Format(Links(3, i), "@@@@") & "    " & VB6.Format(Links(2, i), "@@@@") & "      " & DX & " " & DY & " " & DZ)
            Next
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ NODE RESTRAINTS (ROTATION AS RADIAN)")
            FEModelFile.WriteLine("/ Freedom Case 1")
            DX = ""
            DY = ""
            DZ = ""
            RX = ""
            RY = ""
            RZ = ""
            ' Rows 3 to 8 hold the flags for DX, DY, DZ, RX, RY and RZ, and only a value of
            ' exactly 1 writes the code. Any other value writes two spaces so later codes keep
            ' their column positions. Rows 0 to 2 are written as right-aligned four-character
            ' fields.
            For i As Integer = 1 To UBound(Freedoms, 2)
                If Freedoms(3, i) = 1 Then DX = "DX" Else DX = "  "
                If Freedoms(4, i) = 1 Then DY = "DY" Else DY = "  "
                If Freedoms(5, i) = 1 Then DZ = "DZ" Else DZ = "  "
                If Freedoms(6, i) = 1 Then RX = "RX" Else RX = "  "
                If Freedoms(7, i) = 1 Then RY = "RY" Else RY = "  "
                If Freedoms(8, i) = 1 Then RZ = "RZ" Else RZ = "  "
                FEModelFile.WriteLine("   NdFreedom             " & VB6.Format(Freedoms(0, i), "@@@@") & "    " & VB6.Format(Freedoms(1, i), "@@@@") & "    " & VB6.Format(Freedoms(2, i), "@@@@") & "       " & DX & "  " & DY & "  " & DZ & "  " & RX & "  " & RY & "  " & RZ)
            Next
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ NODE FORCES")
            FEModelFile.WriteLine("/ Load Case 1")
            ' Writes a single nodal force on ForceNode in load case 1, with only the middle of the
            ' three components non-zero. The indenter load is divided by 2π, matching the
            ' axisymmetric plate properties written below. For example, a load of 10 gives
            ' 1.59154943091895E+0, padded to 20 characters. The quotient is converted to text
            ' before it is formatted in scientific notation.
            FEModelFile.WriteLine("   NdForce               " & VB6.Format(ForceNode, "@@@@") & "       1     0.00000000000000E+0     " & VB6.Format(VB6.Format(CStr(IndenterLoad / 2 / Math.PI), "0.00000000000000E+0"), "@@@@@@@@@@@@@@@@@@@@") & _
                                "      0.00000000000000E+0")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ BEAM PROPERTIES")
            FEModelFile.WriteLine("")
            ' Contact property 1 uses a zero-gap contact type with a fixed penalty parameter of
            ' 10000, which is written as 1.00000000000000E+4.
            FEModelFile.WriteLine("   ContactProp              1   " & Chr(34) & "ZeroGap" & Chr(34))
            FEModelFile.WriteLine("     MaterialName       " & Chr(34) & "Unknown material" & Chr(34))
            FEModelFile.WriteLine("     SectionType        Null")
            FEModelFile.WriteLine("     ContactType        Zero")
            FEModelFile.WriteLine("     PenaltyParam         " & VB6.Format(10000, "0.00000000000000E+0"))
            FEModelFile.WriteLine("     DynamicStiff       Yes")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ PLATE PROPERTIES")
            FEModelFile.WriteLine("")
            ' Property numbers 1, 2 and 3 are the indenter, specimen and film respectively. Each
            ' uses an elastic-plastic material with a Tresca yield criterion. Only the specimen
            ' and film link to a stress-strain table.
            FEModelFile.WriteLine("   AxiPlateProp             1   " & Chr(34) & "Indenter" & Chr(34))
            FEModelFile.WriteLine("     MaterialName       " & Chr(34) & "Unknown material" & Chr(34))
            FEModelFile.WriteLine("     Modulus              " & VB6.Format(Test.IndenterModulus, "0.00000000000000E+0"))
            FEModelFile.WriteLine("     Poisson              " & VB6.Format(Test.IndenterPoissonsRatio, "0.00000000000000E+0"))
            FEModelFile.WriteLine("     NonLinType         Elasticplastic")
            FEModelFile.WriteLine("     YieldCriterion     Tresca")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("   AxiPlateProp             2   " & Chr(34) & "Specimen" & Chr(34))
            FEModelFile.WriteLine("     MaterialName       " & Chr(34) & "Unknown material" & Chr(34))
            FEModelFile.WriteLine("     Modulus              " & VB6.Format(Test.SpecimenElasticModulus, "0.00000000000000E+0"))
            FEModelFile.WriteLine("     Poisson              " & VB6.Format(Test.SpecimenPoissonsRatio, "0.00000000000000E+0"))
            FEModelFile.WriteLine("     NonLinType         Elasticplastic")
            FEModelFile.WriteLine("     YieldCriterion     Tresca")
            FEModelFile.WriteLine("     StressVsStrainTbl       1")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("   AxiPlateProp             3   " & Chr(34) & "Film" & Chr(34))
            FEModelFile.WriteLine("     MaterialName       " & Chr(34) & "Unknown material" & Chr(34))
            ' When the film modulus is zero, the film's modulus, Poisson's ratio and table link
            ' are left out. The NonLinType and YieldCriterion lines are still written for it.
            If Test.FilmElasticModulus <> 0 Then
                FEModelFile.WriteLine("     Modulus              " & VB6.Format(Test.FilmElasticModulus, "0.00000000000000E+0"))
                FEModelFile.WriteLine("     Poisson              " & VB6.Format(Test.FilmPoissonsRatio, "0.00000000000000E+0"))
            End If

            FEModelFile.WriteLine("     NonLinType         Elasticplastic")
            FEModelFile.WriteLine("     YieldCriterion     Tresca")
            If Test.FilmElasticModulus <> 0 Then FEModelFile.WriteLine("     StressVsStrainTbl       2")

            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("/ ______________________________________________________________________________")
            FEModelFile.WriteLine("/ STRESS-STRAIN TABLES")
            FEModelFile.WriteLine("")
            ' Table 2 is always written, even when the film property does not refer to it. Each
            ' table starts at zero strain and zero stress and adds two strain-stress points taken
            ' from the form's film or specimen values.
            FEModelFile.WriteLine("   StressStrainTbl          2   " & Chr(34) & "Film" & Chr(34))
            FEModelFile.WriteLine("      0.00000000000000E+0        0.00000000000000E+0")
            FEModelFile.WriteLine("      " & VB6.Format(FilmStrain1, "0.00000000000000E+0") & "        " & VB6.Format(FilmStress1, "0.00000000000000E+0"))
            FEModelFile.WriteLine("      " & VB6.Format(FilmStrain2, "0.00000000000000E+0") & "        " & VB6.Format(FilmStress2, "0.00000000000000E+0"))
            FEModelFile.WriteLine("")
            FEModelFile.WriteLine("   StressStrainTbl          1   " & Chr(34) & "Specimen" & Chr(34))
            FEModelFile.WriteLine("      0.00000000000000E+0        0.00000000000000E+0")
            FEModelFile.WriteLine("      " & VB6.Format(SpecimenStrain1, "0.00000000000000E+0") & "        " & VB6.Format(SpecimenStress1, "0.00000000000000E+0"))
            FEModelFile.WriteLine("      " & VB6.Format(SpecimenStrain2, "0.00000000000000E+0") & "        " & VB6.Format(SpecimenStress2, "0.00000000000000E+0"))
            FEModelFile.WriteLine("")
            'Solver directives
            If My.Computer.FileSystem.FileExists(Test.FEScriptFile) Then
                FEModelFile.WriteLine("/ ______________________________________________________________________________")
                FEModelFile.WriteLine("/ NON-LINEAR STATIC SOLVER DATA")
                FEModelFile.WriteLine("")
                ScriptFile = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)
                State.TestForceApplication = ReadRecord(InputString, 1, ",")

                ' Field 1 of each comma-separated record is compared with the literal names
                ' Loading, Unloading and Maximum. Each match produces one NonLinearIncrement named
                ' after that field, with field 3 written as its LON1 factor in scientific form.
                ' All other records are read but produce no output, and the last value read is
                ' left in State.TestForceApplication.
                While Not ScriptFile.EndOfStream   'read every record and write those that change the load
                    InputString = ScriptFile.ReadLine
                    State.TestForceApplication = ReadRecord(InputString, 1, ",")
                    If (State.TestForceApplication = "Loading") Or (State.TestForceApplication = "Unloading") Or (State.TestForceApplication = "Maximum") Then
                        NormalisedForce = ReadRecord(InputString, 3, ",")
                        FEModelFile.WriteLine("   NonLinearIncrement   " & Chr(34) & State.TestForceApplication & Chr(34))
                        FEModelFile.WriteLine("      LON1      " & VB6.Format(NormalisedForce, "0.00000000000000E+0"))
                        FEModelFile.WriteLine("")
                    End If
                End While
                ScriptFile.Close()
                ScriptFile = Nothing
            End If
            FEModelFile.WriteLine("")
            ' Closing the writer flushes the buffered text to disk, and the model file is not
            ' complete until this point. The following ShowProgress call clears the progress
            ' message set at the start.
            FEModelFile.Close()
            FEModelFile = Nothing
            ShowProgress(0, 0, 0, 0, 0, "", " ", "", False)
            BuildModelSTT = True
        End If
#End Region

    End Function

#End Region

End Class
