' Opens a Strand7 model through the Strand7 API, copies what it needs into the form's shared state
' (Test, Setup, Nodes, Plates, extents, counts and ForceNode), then closes the file and returns
' True. The reference title is a semicolon-separated record: its numbered fields fill probe, film,
' extent, load and load-case values, and some of them are skipped when the file's base name is
' DEFAULT. Nodes on the side of the axis that matches the sign of zExtent are appended to Nodes,
' and plate connectivity and properties are appended to Plates. Material constants, any
' elastic-plastic tables and solver settings are read next. If the open fails, the calculate and
' result buttons are disabled and the API error text is logged.
Option Explicit On

Imports System.Globalization.CultureInfo
Imports System.IO
Imports System.Type
Imports NationalInstruments.DAQmx


Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

#Region "Modelling - FEA Control"

    Private Function OpenST7ModelFile(ByRef FileName As String) As Boolean

        Dim CaseNumber As Integer
        Dim Result As Boolean = False
        ' Reset the arrays before reading, because Nodes and Plates below only grow by appending
        ' past their current upper bound.
        InitialiseArrays(True, True, True, True, True)

        Dim StandardLoad As Single, StandardDisplacement As Single
        StandardLoad = 0.0
        StandardDisplacement = 0.0
        ForceNode = 0
        ResultsFile = ""

        ' Cleared here, then set True by any failed node or plate read; a failed node read also
        ' stops the plate loop from running.
        gblProcessCancelled = False

        ' Set class variable to current model filename.
        With State
            .FEModelFile = FileName
        End With

        UpdateWindowCaptions()

        ' Success needs both a zero return code and ST7Initialised; otherwise the Else branch at
        ' the end runs.
        iErr = St7OpenFile(State.FEModelNumber, State.FEModelFile, State.FEScratchPath)
        If iErr = 0 And ST7Initialised Then
            ' The Strand model was opened OK. Do some stuff
            LogActivity("Model file opened: " & Trim(State.FEModelFile), False, False, False, State.LogTextColour)

            ' Put all the textual bits in the Tag property of the CommandButton
            ModelString = Test.DetailTitle                  ' "Default model"
            ProjectString = Test.DetailProject              ' Default Project"
            ReferenceString = Test.DetailSpecimenReference  ' "Flat punch - standard"
            AuthorString = Test.DetailOperator              ' "Administrator"

            ' Fixed 255-character buffers, matching the length passed to St7GetTitle, which writes
            ' the titles into them.
            ModelString = NullString(255)
            ProjectString = NullString(255)
            ReferenceString = NullString(255)
            AuthorString = NullString(255)

            ' Get the 4 fields from the Strand file!
            iErr = St7GetTitle(State.FEModelNumber, 0, ModelString, 255)
            ' Title slots 0 to 3 are model, project, reference and author, in that order.
            iErr = St7GetTitle(State.FEModelNumber, 1, ProjectString, 255)
            iErr = St7GetTitle(State.FEModelNumber, 2, ReferenceString, 255)
            iErr = St7GetTitle(State.FEModelNumber, 3, AuthorString, 255)

            ' Remove the EOL terminator
            ReferenceString = Trim(Strings.Left(ReferenceString, Len(ReferenceString) - 1))

            ' The base name is compared without regard to case, so a DEFAULT model leaves the
            ' current Test detail values as they are.
            If UCase(GetBaseName(FileName, ".")) <> "DEFAULT" Then

                ' Each title has its last character dropped and is then trimmed.
                Test.DetailTitle = Trim(Strings.Left(ModelString, Len(ModelString) - 1))
                Test.DetailProject = Trim(Strings.Left(ProjectString, Len(ProjectString) - 1))
                Test.DetailOperator = Trim(Strings.Left(AuthorString, Len(AuthorString) - 1))

                ' Put the sub-fields back into Test VB paramenters
                Test.DetailSpecimenReference = ReadRecord(Trim(ReferenceString), 1, ";")
                Test.FEProbeType = ReadRecord(Trim(ReferenceString), 2, ";")
                Test.FEIndenterAngle = CSng(Val(ReadRecord(Trim(ReferenceString), 3, ";")))
                Test.FilmThickness = CSng(Val(ReadRecord(Trim(ReferenceString), 4, ";")))

            End If

            ' The extents (fields 5 and 6) are read for every model, DEFAULT included.
            rExtent = Val(ReadRecord(Trim(ReferenceString), 5, ";"))
            zExtent = Val(ReadRecord(Trim(ReferenceString), 6, ";"))

            If UCase(GetBaseName(FileName, ".")) <> "DEFAULT" Then

                ' Front panel parameters
                Test.FilmResidualStress = CSng(Val(ReadRecord(Trim(ReferenceString), 9, ";")))
                Test.FEScriptFile = ReadRecord(Trim(ReferenceString), 10, ";")
                Test.FEMaxLoad = CSng(Val(ReadRecord(Trim(ReferenceString), 11, ";")))

            Else

                ' A DEFAULT model takes its maximum load from the acquisition maximum, not from
                ' field 11.
                Test.FEMaxLoad = Test.AcquisitionMaximum

            End If

            ' Fields 12 to 14 are read for every model.
            Test.IndenterFriction = CSng(Val(ReadRecord(Trim(ReferenceString), 12, ";")))

            NumberOfLoadCases = CInt(Val(ReadRecord(Trim(ReferenceString), 13, ";")))
            LoadCaseMaximum = CInt(Val(ReadRecord(Trim(ReferenceString), 14, ";")))

            ' Save the present film thickness and radial extent
            PresentFilmThickness = Test.FilmThickness
            ' Snapshot of the values as read from the file, kept beside PresentFilmThickness.
            PresentrExtent = rExtent
            PresentzExtent = zExtent

            ' Get NODE information
            iErr = St7GetTotal(State.FEModelNumber, tyNODE, nNode)

            ' Get BEAM element information
            iErr = St7GetTotal(State.FEModelNumber, tyBEAM, nBeam)

            ' Get PLATE element information
            iErr = St7GetTotal(State.FEModelNumber, tyPLATE, nPlate)

            ' Get GENERAL BRICK elements
            iErr = St7GetTotal(State.FEModelNumber, tyBRICK, nBrick)

            ' Get LINK elements.
            iErr = St7GetTotal(State.FEModelNumber, tyLINK, nLink)

            ' Just log this stuff
            LogActivity("Model :" & Test.DetailTitle, False, False, False, State.LogTextColour)
            LogActivity("Total Nodes :" & Str(nNode), False, False, False, State.LogTextColour)
            LogActivity("Total Beams :" & Str(nBeam), False, False, False, State.LogTextColour)
            LogActivity("Total Plates:" & Str(nPlate), False, False, False, State.LogTextColour)
            LogActivity("Total Links:" & Str(nLink), False, False, False, State.LogTextColour)
            LogActivity("Film thickness:" & Str(Test.FilmThickness), False, False, False, State.LogTextColour)
            LogActivity("Model size:" & Str(rExtent) & "," & Str(zExtent), False, False, False, State.LogTextColour)

            ' Node filtering, force-node search and the plate read all need at least one node.
            If nNode > 0 Then

                ' Assume there is also an accompanying grounded link, with BEAM type connection.
                BeamNumber = 1
                LinkNumber = 1

                ' Fetch all the node information
                Dim CurrentNode As Integer
                For CurrentNode = 1 To nNode

                    ' The API fills X, Y and Z from NodeCoordinates(0), so index 1 is Y.
                    iErr = St7GetNodeXYZ(State.FEModelNumber, CurrentNode, NodeCoordinates(0))
                    If iErr = 0 Then

                        ' And binds tighter than Or, so this keeps Y <= 0 when zExtent < 0, or Y
                        ' >= 0 when zExtent > 0; with zExtent = -5, Y = -2 is kept and Y = 3 is
                        ' dropped, a node at Y = 0 is kept for either sign, and zExtent = 0 keeps
                        ' no node at all.
                        If NodeCoordinates(1) <= 0 And zExtent < 0 Or NodeCoordinates(1) >= 0 And zExtent > 0 Then

                            ' Keep results for later use.
                            ReDim Preserve Nodes(2, UBound(Nodes, 2) + 1)
                            ' Each column is one kept node: row 0 holds its number, row 1 X and
                            ' row 2 Y.
                            Nodes(0, UBound(Nodes, 2)) = CurrentNode
                            Nodes(1, UBound(Nodes, 2)) = NodeCoordinates(0)
                            Nodes(2, UBound(Nodes, 2)) = NodeCoordinates(1)

                            ' Look for a force node
                            If ForceNode = 0 Then

                                ' Only searched until a force node is found, so the first
                                ' qualifying node wins.
                                LocalID = 0 : TypeId = 0 : CaseNumber = 1

                                If Test.FEProbeType <> "Pressure" Then

                                    ' Reads attribute number 2 of this node for load case 1; a
                                    ' non-zero second double marks it as the loaded node.
                                    iErr = St7GetAttribute(State.FEModelNumber, _
                                                           St7API.tyNODE, CurrentNode, 2, LocalID, _
                                                           CaseNumber, AttributeDoubles(0), AttributeLogicals(0), TypeId)

                                    If iErr = 0 Then

                                        ' See if the NODE has some non zero boundary condition - the load nodes!
                                        If AttributeDoubles(1) <> 0 Then ForceNode = CurrentNode

                                    End If

                                Else

                                    ' A Pressure probe uses the first kept node at the origin (X =
                                    ' 0, Y = 0) as the force node instead.
                                    If Nodes(1, UBound(Nodes, 2)) = 0 And Nodes(2, UBound(Nodes, 2)) = 0 Then

                                        ForceNode = CurrentNode

                                    End If

                                End If

                            End If

                        Else

                            ' This node is out of scope

                        End If

                    Else

                        ' A failed coordinate read flags cancellation, but the loop still goes on
                        ' through the remaining nodes.
                        gblProcessCancelled = True

                    End If

                Next CurrentNode

                ' Find the maximum NODE number - may not be the number of nodes
                MaxNodeNumber = 0
                ' Starts at column 1, where the appended entries begin; only kept nodes count, so
                ' filtered-out numbers never raise the maximum.
                For CurrentNode = 1 To UBound(Nodes, 2)
                    If Nodes(0, CurrentNode) > MaxNodeNumber Then MaxNodeNumber = CInt(Nodes(0, CurrentNode))
                Next CurrentNode


                ' This count is after filtering and can be lower than nNode.
                LogActivity("Total Nodes after reading:" & Str(UBound(Nodes, 2)), False, False, False, State.LogTextColour)

                If nPlate > 0 And Not gblProcessCancelled Then

                    ' Fetch the plate connection information
                    Dim CurrentPlate As Integer
                    For CurrentPlate = 1 To nPlate

                        ' Connections(0) returns the corner count and Connections(1) onward the
                        ' node numbers.
                        iErr = St7GetElementConnection(State.FEModelNumber, tyPLATE, CurrentPlate, Connections(0))
                        If iErr = 0 Then

                            ' Keep plate connections
                            ReDim Preserve Plates(8, UBound(Plates, 2) + 1)

                            ' Any count other than 3 is stored as a quadrilateral, and all four
                            ' node slots are copied either way.
                            If Connections(0) = 3 Then

                                ' Triangle element
                                Plates(0, UBound(Plates, 2)) = 3

                            Else

                                ' Quadrilateral element
                                Plates(0, UBound(Plates, 2)) = 4

                            End If

                            Plates(4, UBound(Plates, 2)) = Connections(1)
                            Plates(5, UBound(Plates, 2)) = Connections(2)
                            Plates(6, UBound(Plates, 2)) = Connections(3)
                            Plates(7, UBound(Plates, 2)) = Connections(4)

                            ' Fetch the plate PROPERTY (1=indenter,2=specimen,3=film)
                            iErr = St7GetElementProperty(State.FEModelNumber, tyPLATE, CurrentPlate, PropertyType)

                            ' Plate row layout: 0 corners, 1 plate number, 2 always 1, 3 property,
                            ' 4 to 7 nodes, 8 first double of attribute 51.
                            Plates(1, UBound(Plates, 2)) = CurrentPlate     ' Order number
                            Plates(2, UBound(Plates, 2)) = 1                ' Local number
                            Plates(3, UBound(Plates, 2)) = PropertyType     ' Type

                            ' Fetch additional info for the PROPERTY
                            iErr = St7GetAttribute(State.FEModelNumber, tyPLATE, CurrentPlate, 51, LocalID, CaseNumber, AttributeDoubles(0), AttributeLogicals(0), TypeId)
                            ' Only AttributeDoubles(0) is kept from attribute 51; it is stored
                            ' without checking that call's return code.
                            Plates(8, UBound(Plates, 2)) = AttributeDoubles(0)


                        Else

                            gblProcessCancelled = True

                        End If

                    Next CurrentPlate


                    LogActivity("Total Plates after reading:" & Str(UBound(Plates, 2)), False, False, False, State.LogTextColour)

                End If

            End If

            ' Now we can fetch material properties from the model.

            ' Try this later but OK as far as ST7 goes! maybe a las zero for plastic
            Test.IndenterYieldStress = 0
            ' Property numbers 1, 2 and 3 are read in turn; MaterialsDoubles(0) is used as the
            ' modulus and (1) as Poisson's ratio.
            Test.IndenterStrainIndex = 0
            PropertyType = 1
            iErr = St7GetPlateIsotropicMaterial(State.FEModelNumber, PropertyType, MaterialsDoubles(0))
            If iErr = 0 Then
                ' This compares the full path exactly against the bundled default, unlike the
                ' base-name test above, so a file named Default elsewhere still updates the
                ' materials.
                If FileName <> My.Application.Info.DirectoryPath & "\Strand7\Default.st7" Then
                    Test.IndenterModulus = CSng(MaterialsDoubles(0))
                    Test.IndenterPoissonsRatio = CSng(MaterialsDoubles(1))
                End If

            End If

            PropertyType = 2
            iErr = St7GetPlateIsotropicMaterial(State.FEModelNumber, PropertyType, MaterialsDoubles(0))
            If iErr = 0 Then
                If FileName <> My.Application.Info.DirectoryPath & "\Strand7\Default.st7" Then
                    Test.SpecimenElasticModulus = CSng(MaterialsDoubles(0))
                    Test.SpecimenPoissonsRatio = CSng(MaterialsDoubles(1))
                End If

            End If

            Test.FilmYieldStress = 0
            Test.FilmStrainIndex = 0
            PropertyType = 3
            iErr = St7GetPlateIsotropicMaterial(State.FEModelNumber, PropertyType, MaterialsDoubles(0))
            If iErr = 0 Then
                If FileName <> My.Application.Info.DirectoryPath & "\Strand7\Default.st7" Then
                    Test.FilmElasticModulus = CSng(MaterialsDoubles(0))
                    Test.FilmPoissonsRatio = CSng(MaterialsDoubles(1))
                End If

            End If

            ' Starts as elastic, and switches to elastic-plastic only when solver logical
            ' parameter 2 returns 1.
            optElastic.Checked = True
            optElasticPlastic.Checked = False

            iErr = St7GetSolverLogicalParameter(State.FEModelNumber, 2, iValue)
            ' 1 = elasto-plastic ,0 = elastic
            If iValue = 1 Then

                ' Get the stress and strain ( Material No. 1 is the indenter!, 2 is the specimen, 3 is the film )
                TableID = 0 : PropertyString = "Specimen" ' Use specimen information as a guide for loading.
                ' Table data is read as (strain, stress) pairs per row: row 1 at 0 and 1, row 2 at
                ' 2 and 3, row 3 at 4 and 5.
                iErr = St7GetTableID(State.FEModelNumber, PropertyString, 4, TableID)

                If iErr = 0 Then

                    MaxRows = 3
                    iErr = St7GetTableData(State.FEModelNumber, TableID, MaxRows, NumRows, TableDoubles(0))
                    If iErr = 0 Then
                        SpecimenStress1 = CSng(TableDoubles(3)) : SpecimenStrain1 = CSng(TableDoubles(2))
                        SpecimenStress2 = CSng(TableDoubles(5)) : SpecimenStrain2 = CSng(TableDoubles(4))
                        ', a bug in Strand? should go to the yield point!

                        If FileName <> My.Application.Info.DirectoryPath & "\Strand7\Default.st7" Then

                            ' Here the specimen table replaces the modulus read from the plate
                            ' material, unless its row-2 strain is zero.
                            If SpecimenStrain1 <> 0 Then
                                ' E.g. rows (0,0), (0.002,400), (0.1,500) give modulus 400 / 0.002
                                ' = 200000, yield 400 and strain index (500 - 400) / (0.1 -
                                ' 0.002), about 1020.4.
                                Test.SpecimenElasticModulus = SpecimenStress1 / SpecimenStrain1
                                Test.SpecimenYieldStress = SpecimenStress1
                            End If

                            ' The strain index is only changed when both stress and strain differ
                            ' between rows 2 and 3, so a flat or vertical segment keeps the
                            ' previous value.
                            If SpecimenStress2 <> SpecimenStress1 Then

                                If SpecimenStrain2 <> SpecimenStrain1 Then

                                    Test.SpecimenStrainIndex = (SpecimenStress2 - SpecimenStress1) /
                                        (SpecimenStrain2 - SpecimenStrain1)

                                End If

                            End If

                        End If

                    End If

                Else

                    LogActivity("Cannot get Specimen Table ID " & CStr(iErr), False, False, False, Color.Red)

                End If


                TableID = 0
                ' The film table is parsed with no default-path check, so even the bundled default
                ' model overwrites the film values here.
                iErr = St7GetTableID(State.FEModelNumber, "Film", 4, TableID)

                If iErr = 0 Then

                    MaxRows = 3
                    iErr = St7GetTableData(State.FEModelNumber, TableID, MaxRows, NumRows, TableDoubles(0))
                    If iErr = 0 Then

                        FilmStress1 = CSng(TableDoubles(3)) : FilmStrain1 = CSng(TableDoubles(2))
                        FilmStress2 = CSng(TableDoubles(5)) : FilmStrain2 = CSng(TableDoubles(4))

                        ' Unlike the specimen, a zero row-2 strain sets the film modulus and yield
                        ' to zero.
                        If FilmStrain1 <> 0 Then

                            Test.FilmElasticModulus = FilmStress1 / FilmStrain1
                            Test.FilmYieldStress = FilmStress1

                        Else

                            Test.FilmElasticModulus = 0
                            Test.FilmYieldStress = 0

                        End If

                        If FilmStress2 <> FilmStress1 Then

                            If FilmStrain2 <> FilmStrain1 Then

                                Test.FilmStrainIndex = (FilmStress2 - FilmStress1) / (FilmStrain2 - FilmStrain1)

                            End If

                        End If

                    End If

                End If

                optElastic.Checked = False
                optElasticPlastic.Checked = True

            End If

            ' Leaves PropertyType pointing at the indenter for code that reads it later.
            PropertyType = 1 ' Indenter

            ' Fetch the geometry properties from the model
            iErr = St7GetSolverLogicalParameter(State.FEModelNumber, 4, iValue)
            ' 1 = geometric ,0 = non-geometric
            If iValue = 1 Then
                ' Solver logical parameter 4 drives the geometry checkbox.
                chkGeometry.Checked = True
            Else
                chkGeometry.Checked = False
            End If

            ' Fetch other solver parameters.
            iErr = St7GetSolverIntegerParameter(State.FEModelNumber, 5, lValue)
            ' Each solver setting is stored only when its read succeeds, so on failure Setup keeps
            ' its earlier value.
            If iErr = 0 Then Setup.FEMaximumIterations = lValue

            iErr = St7GetSolverDoubleParameter(State.FEModelNumber, 4, dValue)
            If iErr = 0 Then Setup.FEDisplacementTolerance = dValue

            iErr = St7GetSolverDoubleParameter(State.FEModelNumber, 5, dValue)
            If iErr = 0 Then Setup.FEResidualTolerance = dValue

            ' A script path that does not exist on disk is cleared, so later code sees an empty
            ' name instead of a missing file.
            If My.Computer.FileSystem.FileExists(Test.FEScriptFile) Then

            Else

                Test.FEScriptFile = ""

            End If

            ' The file is closed only on this success path, after every value has been copied out.
            iErr = St7CloseFile(State.FEModelNumber)

            Result = True
            LogActivity("Model file read OK.", False, False, False, State.LogTextColour)

        Else

            ' This branch also runs when the open returned 0 but ST7Initialised is False; the code
            ' is still looked up as an error string below.
            LogActivity("Strand API Error: " & CStr(iErr), False, False, False, Color.Red)
            ' Turn the button off
            cmdCalculate.Enabled = False
            cmdCreateResult.Enabled = False
            ' Show the error in text
            mErr = St7GetAPIErrorString(iErr, eStr, 255)
            LogActivity("Strand API Error: " & Trim(eStr), False, False, False, Color.Red)
            Result = False

        End If

        ' True only when the open succeeded; later read errors inside the success branch do not
        ' change the result.
        Return Result

    End Function

#End Region


End Class
