' Writes the ANSYS input for an indentation model from data the form already holds. It produces
' two files: a small macro that reloads the model file, and the model file itself. The model file
' carries a "!"-prefixed header, then nodes, materials, plate and contact elements, constraints,
' coupling equations and load steps. Everything flows one way, from the shared Nodes, Plates,
' Beams, Freedoms and Links arrays and the Test and State settings into text commands, with
' LogActivity marking each section. For "Pressure" probes it also overwrites Test.FEIndenterAngle
' with a value measured from the mesh, so later code sees the changed field.
Imports System.IO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form
    'Data variables
    ''' <summary>
    ''' Files are written only when State.FEProgram is "ASY", and both files are overwritten rather
    ''' than appended.
    ''' </summary>
    Function BuildModelASY() As Boolean
        '--------------------------------------------------------------------
        ' Build the model and create input files for ANSYS
        '--------------------------------------------------------------------
        Dim Diameter As Single
        Dim ElementNumber As Integer, MaxNodeY As Single
        Dim sFile As StreamReader
        Dim InputRecord As String
        Dim Character, ZDisplacement As Single
        Dim sOutFile As StreamWriter
        Dim LogString As String, NewPage As Boolean, NewText As Boolean, ShowFile As Boolean
        Dim n0, n1, n2, n3, n5, n6 As Integer
        '--------------------------------------------------------------------
        If State.FEProgram = "ASY" Then
            ShowProgress(0, 6, 15, 0, 0, "", "Creating file....", "", False)
            LogString = "Writing header file..."
            NewPage = False : NewText = False : ShowFile = False
            LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
            ShowProgress(0, 6, 15, 0, 0, "", "Creating file....", "", False)
            LogString = "Creating macro file..." : NewPage = False : NewText = False : ShowFile = False
            LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
            ' CREATE MACRO FILE TO CREATE MODEL
            MacroFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & "_CREATE.MAC"
            ' The macro path is the model file's directory plus its base name with "_CREATE.MAC"
            ' appended; passing False truncates any existing file.
            sOutFile = My.Computer.FileSystem.OpenTextFileWriter(MacroFile, False)
            sOutFile.WriteLine("! IBIS MACRO FILE FOR ANSYS" & MacroFile)
            ' The macro's /input loads the model's base name with the extension ASY, so it only
            ' reaches the file written below when State.FEModelFile itself ends in that extension.
            sOutFile.WriteLine("/input," & GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ",ASY")
            sOutFile.WriteLine("NPLOT")
            sOutFile.WriteLine("SAVE")
            sOutFile.Close()
            '
            LogString = "Creating heading file..." : NewPage = False : NewText = False : ShowFile = False
            LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
            ' Fields are joined with ";" in a fixed order, with two literal zeros after zExtent,
            ' so any reader that splits this string depends on that order.
            ReferenceString = Test.DetailSpecimenReference & " ;" & Test.FEProbeType & ";" & Diameter & ";" & Test.FilmThickness & ";" & rExtent & ";" & zExtent & ";" & 0 & ";" & 0 & ";" & Test.FilmResidualStress & ";" & Test.FEScriptFile & ";" & Test.FEMaxLoad & ";" & Test.IndenterFriction
            '
            '--------------------------------------------------------------------
            ' CREATE HEADER FILE FOR OPERATOR AND OUTPUT PROGRAMS
            '--------------------------------------------------------------------
            sOutFile = My.Computer.FileSystem.OpenTextFileWriter(State.FEModelFile, False)
            ' Header lines begin with "!", which ANSYS reads as comments, so these name/value
            ' pairs are ignored by the solver while remaining readable by other programs.
            sOutFile.WriteLine("! IBIS HEADER FILE FOR ANSYS" & State.FEModelFile)
            sOutFile.WriteLine("!Title," & Test.DetailTitle)
            sOutFile.WriteLine("!Project, " & Test.DetailProject)
            sOutFile.WriteLine("!Author," & Test.DetailOperator)
            sOutFile.WriteLine("!Specimen referece," & Test.DetailSpecimenReference)
            sOutFile.WriteLine("!Indenter type," & Test.FEProbeType)
            sOutFile.WriteLine("!Indenter angle," & Test.FEIndenterAngle)
            sOutFile.WriteLine("!Film thickness," & Test.FilmThickness)
            sOutFile.WriteLine("!Residual stress," & Test.FilmResidualStress)
            sOutFile.WriteLine("!Script file," & Test.FEScriptFile)
            sOutFile.WriteLine("!Max load," & Test.FEMaxLoad)
            sOutFile.WriteLine("!Friction," & Test.IndenterFriction)
            sOutFile.WriteLine("!R extent," & rExtent)
            sOutFile.WriteLine("!Z extent," & zExtent)
            sOutFile.WriteLine("!Number of load steps," & NumberOfLoadCases)
            sOutFile.WriteLine("!Load case maximum," & LoadCaseMaximum)
            sOutFile.WriteLine("!--------------------------------------------------------------------")
            sOutFile.WriteLine("!MACRO STATEMENTS")
            sOutFile.WriteLine("!--------------------------------------------------------------------")
            ' /CLEAR empties the ANSYS database so the commands below rebuild the model from
            ' scratch, and /CWD sets the working directory to an ANSYS folder under the
            ' application directory.
            sOutFile.WriteLine("/CLEAR        ! CLEAR EXISTING DATABASE")
            sOutFile.WriteLine("/FILNAME," & My.Computer.FileSystem.GetName(State.FEModelFile) & "       ! CHANGE JOBNAME")
            sOutFile.WriteLine("/CWD," & My.Application.Info.DirectoryPath & "\ANSYS")
            sOutFile.WriteLine("/TITLE," & Test.DetailTitle)
            '--------------------------------------------------------------------
            ' CREATE NODES
            '--------------------------------------------------------------------
            LogString = "Writing nodes..." : NewPage = False : NewText = False : ShowFile = False
            LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
            '
            sOutFile.WriteLine("! IBIS PREPROCESSOR FILE FOR ANSYS" & PrepFile)
            sOutFile.WriteLine("/PREP7")
            '
            For n1 = 1 To UBound(Nodes, 2)
                ' Column 0 of each Nodes entry is the node number, right-aligned in an 8-character
                ' field, and columns 1 and 2 are X and Y, while Z is always written as zero; e.g.
                ' node 12 at (0.5, -1) gives "N,
                ' 12,5.0000000000000E-01,-1.0000000000000E+00,0.0000000000000E+00".
                sOutFile.WriteLine("N," & VB6.Format(Nodes(0, n1), "@@@@@@@@,") & VB6.Format(Nodes(1, n1), "0.0000000000000E+00") & "," & VB6.Format(Nodes(2, n1), "0.0000000000000E+00") & "," & VB6.Format(0, "0.0000000000000E+00"))
            Next
            sOutFile.WriteLine("NPLOT,1")
            LogString = "Writing material properties..." : NewPage = False : NewText = False : ShowFile = False
            LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
            ' Material numbers are fixed: 1 indenter, 2 specimen, 3 film (only when the film
            ' thickness is nonzero), and 4 carries only the friction coefficient used by the
            ' contact elements.
            sOutFile.WriteLine("MPDELE, ALL, ALL    ! DELETE EXISTING MATERIAL PROPERTIES")
            sOutFile.WriteLine("MP,EX,1," & VB6.Format(Test.IndenterModulus, " 0.0000000E+00") & " ! Indenter modulus")
            sOutFile.WriteLine("MP,PRXY,1," & VB6.Format(Test.IndenterPoissonsRatio, " 0.0000000E+00") & " ! Indenter Poissons ratio")
            sOutFile.WriteLine("MP,EX,2," & VB6.Format(Test.SpecimenElasticModulus, " 0.0000000E+00") & " ! Specimen modulus")
            sOutFile.WriteLine("MP,PRXY,2," & VB6.Format(Test.SpecimenPoissonsRatio, " 0.0000000E+00") & " ! Specimen Poissons ratio")
            If Test.FilmThickness <> 0 Then
                sOutFile.WriteLine("MP,EX,3," & VB6.Format(Test.FilmElasticModulus, " 0.0000000E+00") & " ! Film modulus")
                sOutFile.WriteLine("MP,PRXY,3," & VB6.Format(Test.FilmPoissonsRatio, " 0.0000000E+00") & " ! Film Poissons ratio")
            End If
            sOutFile.WriteLine("MP,MU,4, " & VB6.Format(Test.IndenterFriction, " 0.0000000E+00") & " ! Friction coefficient for contact elements")
            sOutFile.WriteLine("TBDELE, ALL, ALL      ! DELETE ANY CURRENT TABLE OF MATERIAL PROPERTIES")
            ' Bilinear hardening tables are written only for the elastic-plastic option, taking
            ' yield stress and strain index as the first two table constants; the film table has
            ' no TBTEMP line of its own.
            If optElasticPlastic.Checked Then
                sOutFile.WriteLine("TB,BISO,2         ! BI LINEAR MATERIAL PROPERTY TABLE - SPECIMEN")
                sOutFile.WriteLine("TBTEMP,0")
                sOutFile.WriteLine("TBDATA,1," & Test.SpecimenYieldStress & "," & Test.SpecimenStrainIndex)
                If Test.FilmThickness <> 0 Then
                    sOutFile.WriteLine("TB,BISO,3         ! BI LINEAR MATERIAL PROPERTY TABLE - FILM")
                    sOutFile.WriteLine("TBDATA,1," & Test.FilmYieldStress & "," & Test.FilmStrainIndex)
                End If
            End If
            '
            MaxNodeY = 0
            '
            'Build plates in the substrate and film
            LogString = "Writing plate types..." : NewPage = False : NewText = False : ShowFile = False
            LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
            ' Key option 3 set to 1 gives the axisymmetric form of PLANE42.
            sOutFile.WriteLine("ET,1,PLANE42,,,1      ! PLATE ELEMENT")
            sOutFile.WriteLine("TYPE,1")
            For n1 = 1 To UBound(Plates, 2)
                ' A MAT command is emitted only when a plate's material differs from the previous
                ' plate's; because ElementNumber starts at 0, the first plate always emits one.
                ' For example, materials 2,2,3 produce MAT,2 E E MAT,3 E.
                If Plates(3, n1) <> ElementNumber Then
                    ElementNumber = Plates(3, n1)
                    sOutFile.WriteLine("MAT," & Plates(3, n1))
                End If
                ' Columns 4 to 7 hold the plate's four corner node numbers, each padded to six
                ' characters.
                sOutFile.WriteLine("E," & VB6.Format(Plates(4, n1), "@@@@@@,") & VB6.Format(Plates(5, n1), "@@@@@@,") & VB6.Format(Plates(6, n1), "@@@@@@,") & VB6.Format(Plates(7, n1), "@@@@@@"))
                If Plates(3, n1) = 3 Then
                End If
                If Test.FEProbeType = "Pressure" Then   ' Calculate the real angle of the indenter from the numerical mesh. This alters the base radius of the indenter.
                    n2 = Plates(4, n1)
                    n3 = Plates(5, n1)
                    n5 = Plates(6, n1)
                    n6 = Plates(7, n1)
                    For n0 = 0 To UBound(Nodes, 2)
                        ' The scan looks for any node of this plate, skipping plates whose fourth
                        ' node is 0, that lies exactly on Y = 0 with X no greater than the current
                        ' indenter angle. Only the first match per plate is taken, because of Exit
                        ' For, and MaxNodeY keeps the largest such X across all plates.
                        If (n2 = Nodes(0, n0) Or n3 = Nodes(0, n0) Or n5 = Nodes(0, n0) Or n6 = Nodes(0, n0)) And Not (n6 = 0) Then
                            If Math.Abs(Nodes(2, n0)) = 0 And Nodes(1, n0) <= Test.FEIndenterAngle Then
                                If Nodes(1, n0) > MaxNodeY Then MaxNodeY = Nodes(1, n0)
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
            ' The comparison above always used the original angle, because it is replaced only
            ' here. For example, with an angle of 1.0 and surface nodes at X 0.0, 0.4, 0.8 and
            ' 1.2, the angle becomes 0.8.
            If Test.FEProbeType = "Pressure" Then Test.FEIndenterAngle = MaxNodeY
            '
            'Write the contact element connectivity.
            LogString = "Writing contact elements..." : NewPage = False : NewText = False : ShowFile = False
            LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
            sOutFile.WriteLine("MAT,4")
            ' CONTAC12 elements are two-node contact elements using real-constant set 1 and
            ' material 4; each Beams entry supplies its node pair in columns 3 and 4.
            sOutFile.WriteLine("ET, 2, CONTAC12, 1, 0, 0, 1     ! CONTACT ELEMENTS (BEAMS)")
            sOutFile.WriteLine("R, 1, 0, 10000, ,3            ! STIFFNESS OF ELEMENTS")
            sOutFile.WriteLine("TYPE, 2")
            For n1 = 1 To UBound(Beams, 2)
                sOutFile.WriteLine("E," & VB6.Format(Beams(3, n1), "@@@@@@,") & VB6.Format(Beams(4, n1), "@@@@@@"))
            Next
            sOutFile.WriteLine("FINISH")
            '
            'Create the case load and boundary conditions
            sOutFile.WriteLine("! IBIS ANSYS SOLUTIONS FILE:" & SolutionFile)
            sOutFile.WriteLine("/SOLU")
            sOutFile.WriteLine("DDELE, ALL, ALL           ! DELETE ALL EXISTING FREEDOMS")
            'Now apply boundary conditions
            For n1 = 1 To UBound(Freedoms, 2)
                ' Freedoms column 1 is the node number; columns 3 and 4 fix UX or UY to zero only
                ' when they equal exactly 1.
                If Freedoms(3, n1) = 1 Then sOutFile.WriteLine("D," & Freedoms(1, n1) & ",UX,0")
                If Freedoms(4, n1) = 1 Then sOutFile.WriteLine("D," & Freedoms(1, n1) & ",UY,0")
            Next
            ' 
            ' Write the link equations
            For n1 = 1 To UBound(Links, 2)
                ' Each link writes UY(first) - UY(second) = 0, forcing the two nodes to share the
                ' same vertical displacement.
                sOutFile.WriteLine("CE,NEXT,0," & Links(1, n1) & ",UY,1," & Links(2, n1) & ",UY,-1")
            Next
            '--------------------------------------------------------------------
            ' CREATE LOAD STEPS
            '--------------------------------------------------------------------
            IncrementNumber = 0 ' Start load steps from zero and increment
            ' Load steps are generated only when the script file exists; otherwise the solution
            ' block holds just a note and no load steps.
            If My.Computer.FileSystem.FileExists(Test.FEScriptFile) Then
                sOutFile.WriteLine("NSUBST,10,10,2,ON ! NUMBER OF SUBSTEPS MAX 10, MIN 2")
                sOutFile.WriteLine("AUTOTS,ON         ! AUTOMATIC TIME STEP ON")
                sOutFile.WriteLine("KBC,0             ! RAMPED LOADING WITHIN EACH STEP")
                sOutFile.WriteLine("OUTRES,ALL,LAST   ! OUTPUT AFTER EACH LOAD STEP, NOT SUBSTEPS")
                ' LSDELE removes load step files left from an earlier run before new ones are
                ' written.
                sOutFile.WriteLine("LSDELE,ALL        ! DELETE ALL LOAD STEP FILES (FROM PREVIOUS RUN)")
                LogString = "Creating load steps..." : NewPage = False : NewText = False : ShowFile = False
                LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
                LogString = "Script file: " & Test.FEScriptFile : NewPage = False : NewText = False : ShowFile = False
                LogActivity(LogString, NewPage, NewText, ShowFile, State.LogTextColour)
                'Get the Ansys load steps from the script file 
                sFile = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)
                IncrementNumber = 0
                Do While Not sFile.EndOfStream
                    InputRecord = sFile.ReadLine
                    ' The first comma-separated field selects the line, and the value stays in
                    ' State after the loop, set to the last line read.
                    State.TestForceApplication = ReadRecord(InputRecord, 1, ",")
                    ' Only "Loading", "Unloading" and "Maximum" lines create steps, so steps are
                    ' numbered consecutively from 1 regardless of any other lines in the script.
                    If State.TestForceApplication = "Loading" Or State.TestForceApplication = "Unloading" Or State.TestForceApplication = "Maximum" Then
                        IncrementNumber = IncrementNumber + 1
                        ' The third field is the displacement; Val turns a non-numeric field into
                        ' 0, which yields a zero force step.
                        ZDisplacement = Val(ReadRecord(InputRecord, 3, ","))
                        ' The factor -zExtent/|zExtent| is -1 for positive zExtent and +1 for
                        ' negative, so the force takes the sign opposite to zExtent, and zExtent
                        ' must be nonzero. For example, zExtent -5, IndenterLoad 100 and
                        ' displacement 0.2 give 0.2 × (5/5 × 100) = 20.
                        Character = ZDisplacement * (-zExtent / Math.Abs(zExtent) * IndenterLoad)
                        sOutFile.WriteLine("F," & ForceNode & ",FY," & Character & " ! LOAD STEP (INDENTER LOAD INCREMENT OR DECREMENT)")
                        ' Each step gets its own numbered load step file, so ANSYS can solve them
                        ' in sequence later.
                        sOutFile.WriteLine("LSWRITE," & IncrementNumber & " ! WRITE LOAD STEP FILE")
                    End If
                Loop
                sOutFile.WriteLine("FINISH")
                sFile.Close()
            Else
                sOutFile.WriteLine("/SOLU")
                sOutFile.WriteLine("! NO LOAD STEP FILE FOUND")
                sOutFile.WriteLine("FINISH")
            End If
            sOutFile.Close()
            ' The model is not built here; the user must run the macro in ANSYS, which then reads
            ' the model file just closed.
            DisplayMessage("Please execute: " & Trim(MacroFile) & vbCrLf & "in ANSYS to create the model.", MsgBoxStyle.OkCancel, "Attention")
            ShowProgress(0, 0, 0, 0, 0, "", " ", "", False)
            ' The function returns True only after both files are written, and returns the default
            ' False when the FE program is not "ASY".
            BuildModelASY = True
        End If
    End Function
End Class
