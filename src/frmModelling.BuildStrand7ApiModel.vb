' Builds a Strand7 model file through the Strand7 API from the shared Nodes, Plates, Beams, Links
' and Freedoms arrays, then adds stress-strain tables, plate and contact properties, nonlinear
' load increments read from a script file, and solver settings, and saves the file. Every API call
' returns a code into the shared iErr, and each stage runs only while iErr is 0, so the first
' failure skips all later stages and logs a message for that stage. The stages run in a fixed
' order: titles, units, nodes, plates with prestress and pressure, beams, links, restraints, the
' point force, unused-node cleanup, tables, properties, increments, solver options, save. Once the
' initial guard passes, the file is always closed, and True is returned only when iErr is still 0
' at that point. The pressure-probe path also overwrites Test.FEIndenterAngle with the contact
' radius it finds.
Imports System.IO
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form
#Region "ST7 Model Building Routine"
    ''' <summary>
    '''  Builds and ST7 3D model used by the application. Please see the formModelling.
    ''' </summary>
    Public Function BuildModelST7() As Boolean

        Dim i As Integer
        Dim j As Integer
        Dim nPressureLoad As Integer
        ' Largest x among the y = 0 nodes that caused a plate to receive pressure; after the plate
        ' loop it replaces Test.FEIndenterAngle for the pressure probe.
        Dim IndenterContactRadius As Single
        Dim N1 As Integer
        Dim N2 As Integer
        Dim N3 As Integer
        Dim N4 As Integer
        Dim NV As Integer
        Dim nPlateNumber As Integer

        ' Holds the current script line; it starts empty, so the ReadRecord call made before the
        ' read loop has a string to work on.
        Dim LoadIn As String = ""
        Dim LoadStepFile As StreamReader

        ' The build runs only for the ST7 program, with no error pending from earlier work and the
        ' API initialised; otherwise False is returned at once, with no file created and nothing
        ' logged.
        If State.FEProgram = "ST7" And iErr = 0 And ST7Initialised = True Then

            'Initialise global variables
            ShowProgress(0, 6, 15, 0, 0, "", "Creating file....", "", False)
            LogActivity("Building model...", False, False, False, State.LogTextColour)
            ' The model number, file path and scratch path all come from State, and every later
            ' call uses the same State.FEModelNumber, so the file created here is the one closed
            ' at the end.
            iErr = St7NewFile(State.FEModelNumber, State.FEModelFile, State.FEScratchPath) 'Create a new model file
            If iErr = 0 Then
                ModelString = Test.DetailTitle
                ProjectString = Test.DetailProject
                ' The reference title packs the test settings into one semicolon-separated string
                ' in a fixed order: specimen reference, probe type, indenter angle, film
                ' thickness, rExtent, zExtent, two literal zeros, residual stress, script file,
                ' maximum load, friction, load case count and load case maximum.
                ReferenceString = Test.DetailSpecimenReference & " ;" & Test.FEProbeType & ";" & Test.FEIndenterAngle & ";" & Test.FilmThickness & ";" & rExtent & ";" & zExtent & ";" & 0 & ";" & 0 & ";" & Test.FilmResidualStress & ";" & Test.FEScriptFile & ";" & Test.FEMaxLoad & ";" & Test.IndenterFriction & ";" & NumberOfLoadCases & ";" & LoadCaseMaximum
                AuthorString = Test.DetailOperator
                ' Title slots 0 to 3 take model, project, reference and author text, and each slot
                ' is written only if the previous write succeeded.
                iErr = St7SetTitle(State.FEModelNumber, 0, ModelString)
                If iErr = 0 Then iErr = St7SetTitle(State.FEModelNumber, 1, ProjectString)
                If iErr = 0 Then iErr = St7SetTitle(State.FEModelNumber, 2, ReferenceString)
                If iErr = 0 Then iErr = St7SetTitle(State.FEModelNumber, 3, AuthorString)
            End If
            ' Everything from here down to the unused-node cleanup is nested, so a failure
            ' anywhere inside logs its own stage message and then also the Geometry error message
            ' at the end of this block.
            If iErr = 0 Then 'Create the nodes
                ShowProgress(0, 7, 15, 0, 0, "", "Creating " & VB6.Format(UBound(Nodes, 2), "####0") & " nodes....", "", False)

                'Set geometry
                iErr = St7GetUnits(State.FEModelNumber, UnitsArray(0))
                If iErr = 0 Then
                    ' Only the first three unit slots are changed; the remaining slots keep the
                    ' values just read from the model.
                    UnitsArray(0) = -1
                    UnitsArray(1) = 0
                    UnitsArray(2) = 2
                    LogActivity("Setting units...", False, False, False, State.LogTextColour)
                    iErr = St7SetUnits(State.FEModelNumber, UnitsArray(0))
                    If iErr = 0 Then
                        ' Node columns start at index 1. Row 0 is the Strand7 node number and rows
                        ' 1 and 2 give x and y, while z is forced to 0, so the whole mesh lies in
                        ' the XY plane.
                        For i = 1 To UBound(Nodes, 2)
                            NV = Nodes(0, i)
                            NodeCoordinates(0) = Nodes(1, i)
                            NodeCoordinates(1) = Nodes(2, i)
                            NodeCoordinates(2) = 0
                            ' The coordinate array is passed through its first element, as every
                            ' array argument is in this routine. The first node that fails stops
                            ' the loop and leaves iErr set.
                            iErr = St7SetNodeXYZ(State.FEModelNumber, NV, NodeCoordinates(0))
                            If iErr <> 0 Then
                                Exit For
                            End If
                        Next i
                        If iErr = 0 Then
                            ShowProgress(0, 8, 15, 0, 0, "", "Creating plates....", "", False)
                            LogActivity("Creating " & VB6.Format(UBound(Plates, 2), "###0") & " plates...", False, False, False, State.LogTextColour)
                            ' Load case 1 is the only case this routine uses, for prestress,
                            ' pressure, restraints, the point force and the load increments.
                            nPressureLoad = 1
                            ' LoadDoubles is a shared buffer. For each plate, entry 0 is rewritten
                            ' first with the film prestress and then with the pressure, so each
                            ' value must be set just before the call that reads it.
                            LoadDoubles(0) = Test.FilmResidualStress
                            LoadDoubles(1) = 0
                            LoadDoubles(2) = 0
                            ' Reset for every build, so the radius search starts from 0.
                            IndenterContactRadius = 0
                            For i = 1 To UBound(Plates, 2)
                                ' Row 0 fills the leading connection entry, row 1 is the element
                                ' number used in every plate call, row 3 is the property number,
                                ' and rows 4 to 7 are the corner nodes.
                                Connections(0) = Plates(0, i)  'Plate number
                                nPlateNumber = Plates(1, i)
                                PropertyType = Plates(3, i)    'Plate thickness 
                                Connections(1) = Plates(4, i)  'Node 1
                                Connections(2) = Plates(5, i)  'Node 2
                                Connections(3) = Plates(6, i)  'Node 3
                                Connections(4) = Plates(7, i)  'Node 4
                                ' Entity type 2 is used for plates here, with 1 for beams and 4
                                ' for links below. The element number passed is nPlateNumber, not
                                ' Connections(0).
                                iErr = St7SetElementConnection(State.FEModelNumber, 2, nPlateNumber, PropertyType, Connections(0)) 'Set the quad connections
                                AttributeDoubles(0) = Plates(8, i)   'Local x angle
                                If iErr = 0 Then iErr = St7SetPlateXAngle1(State.FEModelNumber, nPlateNumber, AttributeDoubles(0))
                                ' Property 3 is the Film plate property created further down, so
                                ' only film plates receive the residual-stress prestress in load
                                ' case 1.
                                If Plates(3, i) = 3 Then
                                    LoadDoubles(0) = Test.FilmResidualStress
                                    If iErr = 0 Then iErr = St7SetPlatePreStress3(State.FEModelNumber, nPlateNumber, nPressureLoad, LoadDoubles(0))
                                End If
                                If Test.FEProbeType = "Pressure" Then
                                    ' The pressure is the maximum load negated; for example,
                                    ' FEMaxLoad 50 gives -50 on the loaded edge of each qualifying
                                    ' plate.
                                    LoadDoubles(0) = -1 * Test.FEMaxLoad
                                    N1 = Plates(4, i)
                                    N2 = Plates(5, i)
                                    N3 = Plates(6, i)
                                    N4 = Plates(7, i)
                                    ' Every plate scans the whole node array, so this search
                                    ' performs plates times nodes comparisons. Exit For stops at
                                    ' the first qualifying node, so each plate is loaded once and
                                    ' contributes at most one x to the radius.
                                    For j = 1 To UBound(Nodes, 2)
                                        ' A fourth node of 0 is not matched, so three-node plates use their first three.
                                        ' A plate qualifies when one of its nodes lies on y = 0
                                        ' with x no larger than FEIndenterAngle, which acts as a
                                        ' radius for the pressure probe.
                                        If N1 = Nodes(0, j) Or N2 = Nodes(0, j) Or N3 = Nodes(0, j) Or (N4 = Nodes(0, j) And N4 <> 0) Then
                                            ' The y test is an exact comparison with zero. For
                                            ' example, with FEIndenterAngle 1.0, a node at (0.8,
                                            ' 0) qualifies, while nodes at (1.2, 0) or (0.5, 0.01)
                                            ' do not.
                                            If Abs(Nodes(2, j)) = 0 And Nodes(1, j) <= Test.FEIndenterAngle Then
                                                ' The edge number is always 3, whichever of the
                                                ' plate's nodes matched.
                                                If iErr = 0 Then iErr = St7SetPlateEdgePressure1(State.FEModelNumber, nPlateNumber, nPressureLoad, 3, LoadDoubles(0)) 'Set the plate pressure load
                                                If Nodes(1, j) > IndenterContactRadius Then
                                                    IndenterContactRadius = Nodes(1, j)
                                                End If
                                                Exit For
                                            End If
                                        End If

                                    Next j
                                End If
                                ' An error from the connection, angle, prestress or pressure call
                                ' for this plate ends the loop; the radius update just below still
                                ' runs.
                                If iErr <> 0 Then Exit For
                            Next
                            ' From here on, Test.FEIndenterAngle holds the largest loaded x
                            ' instead of a search radius, and becomes 0 if no plate qualified; a
                            ' later call of this routine therefore searches with the new value.
                            If Test.FEProbeType = "Pressure" Then
                                Test.FEIndenterAngle = IndenterContactRadius
                            End If
                            If iErr = 0 Then
                                ShowProgress(0, 9, 15, 0, 0, "", "Creating beams....", "", False)
                                LogActivity("Creating " & VB6.Format(UBound(Beams, 2), "###0") & " beams...", False, False, False, State.LogTextColour)
                                ' Beam columns use row 0 as the element number, row 2 as the
                                ' property and rows 3 and 4 as the two end nodes. The leading
                                ' connection entry is 2, and the unused node slots are zeroed.
                                For i = 1 To UBound(Beams, 2) '3D truss element can be used when element formulation is set to 2
                                    Connections(0) = 2
                                    Connections(1) = Beams(3, i)
                                    Connections(2) = Beams(4, i)
                                    Connections(3) = 0
                                    Connections(4) = 0
                                    BeamNumber = Beams(0, i) 'New beam number from the vector
                                    PropertyType = Beams(2, i)
                                    ' Beams whose first or second node is 0 are skipped.
                                    If Beams(3, i) = 0 Or Beams(4, i) = 0 Then
                                    Else
                                        iErr = St7SetElementConnection(State.FEModelNumber, 1, BeamNumber, PropertyType, Connections(0)) 'Set 3D truss element connections
                                    End If
                                    ' A skipped beam leaves iErr at 0 from the previous stage, so
                                    ' skipping never stops the loop.
                                    If iErr <> 0 Then Exit For
                                Next i
                                If iErr = 0 Then
                                    ShowProgress(0, 10, 15, 0, 0, "", "Creating links....", "", False)
                                    LogActivity("Creating " & VB6.Format(UBound(Links, 2), "###0") & " links...", False, False, False, State.LogTextColour)
                                    ' The link type and link doubles are the same constants for
                                    ' every link and are reset on each pass; only the two end
                                    ' nodes and the link number vary.
                                    For i = 1 To UBound(Links, 2)

                                        LinkType(0) = 2
                                        LinkType(1) = 0
                                        LinkType(2) = 1
                                        LinkDoubles(0) = 1
                                        LinkDoubles(1) = 1
                                        LinkDoubles(2) = 0
                                        Connections(0) = 0
                                        Connections(1) = Links(1, i)
                                        Connections(2) = Links(2, i)
                                        Connections(3) = 0
                                        Connections(4) = 0

                                        ' Unlike beams, a link is skipped only when both nodes are
                                        ' 0; a link with just one node equal to 0 is still sent to
                                        ' the API.
                                        If Links(1, i) = 0 And Links(2, i) = 0 Then
                                        Else
                                            LinkNumber = Links(0, i)
                                            ' Links use entity type 4 and property 1, and the link
                                            ' number is the raw Links(0, i) value, which
                                            ' LinkNumber also holds for the two data calls that
                                            ' follow.
                                            iErr = St7SetElementConnection(State.FEModelNumber, 4, Links(0, i), 1, Connections(0)) 'setting up a radial link
                                            If iErr = 0 Then
                                                iErr = St7SetLinkData(State.FEModelNumber, LinkNumber, 1, LinkType(0)) 'setting up a rectangular link
                                                If iErr = 0 Then
                                                    iErr = St7SetLinkDoubles(State.FEModelNumber, LinkNumber, 1, LinkDoubles(0)) 'setting up a rectangular link
                                                    If iErr <> 0 Then
                                                        LogActivity("Error setting link: " & VB6.Format(i, "###0") & " th link...", False, False, False, State.LogTextColour)
                                                    End If
                                                Else
                                                    LogActivity("Error with type: " & VB6.Format(i, "###0") & " th link...", False, False, False, State.LogTextColour)
                                                End If
                                            Else
                                                ' Each of the three link calls logs its own message
                                                ' with the link index i, and the loop then exits on
                                                ' the non-zero iErr.
                                                LogActivity("Error with connections: " & VB6.Format(i, "###0") & " th link...", False, False, False, State.LogTextColour)
                                            End If
                                        End If
                                        If iErr <> 0 Then Exit For
                                    Next i
                                    If iErr = 0 Then
                                        ShowProgress(0, 11, 15, 0, 0, "", "Creating freedoms....", "", False)
                                        LogActivity("Creating " & VB6.Format(UBound(Freedoms, 2), "###0") & " freedoms...", False, False, False, State.LogTextColour)

                                        ' Freedom case 1 defaults are written before any node
                                        ' restraint: the first two entries are 0 and the last four
                                        ' are 1.
                                        FreedomCaseDefaults(0) = 0
                                        FreedomCaseDefaults(1) = 0
                                        FreedomCaseDefaults(2) = 1
                                        FreedomCaseDefaults(3) = 1
                                        FreedomCaseDefaults(4) = 1
                                        FreedomCaseDefaults(5) = 1
                                        nPressureLoad = 1
                                        ' The defaults are written before the restraint loop, and
                                        ' the loop runs only if this call succeeds.
                                        iErr = St7SetFreedomCaseDefaults(State.FEModelNumber, nPressureLoad, FreedomCaseDefaults(0)) 'Assign stick constaints to freedoms
                                        If iErr = 0 Then
                                            For i = 1 To UBound(Freedoms, 2)
                                                ' Rows 3 to 8 give the six status flags for each
                                                ' node and row 1 gives the node number. All
                                                ' prescribed values are zero, and UCS 1 is used for
                                                ' every restraint.
                                                StatusArray(0) = Freedoms(3, i) 'X status
                                                StatusArray(1) = Freedoms(4, i) 'Y status
                                                StatusArray(2) = Freedoms(5, i) 'Z status
                                                StatusArray(3) = Freedoms(6, i) 'XX status
                                                StatusArray(4) = Freedoms(7, i) 'YY status
                                                StatusArray(5) = Freedoms(8, i) 'ZZ status
                                                FreedomDoubles(0) = 0
                                                FreedomDoubles(1) = 0
                                                FreedomDoubles(2) = 0
                                                FreedomDoubles(3) = 0
                                                FreedomDoubles(4) = 0
                                                FreedomDoubles(5) = 0
                                                nPressureLoad = 1
                                                UCSNumber = 1
                                                NV = Freedoms(1, i)
                                                If Freedoms(1, i) = 0 Then 'If the node number is 0 the freedom has to be ignored
                                                Else
                                                    iErr = St7SetNodeRestraint6(State.FEModelNumber, NV, nPressureLoad, UCSNumber, StatusArray(0), FreedomDoubles(0)) 'Set the node freedoms
                                                End If
                                                If iErr <> 0 Then Exit For
                                            Next i
                                            If iErr = 0 Then
                                                ShowProgress(0, 12, 15, 0, 0, "", "Creating loads....", "", False)
                                                LogActivity("Creating loads...", False, False, False, State.LogTextColour)
                                                ' ForceNode must be non-zero for both probe types.
                                                ' If it is 0, the build fails with a force node
                                                ' error, even for the pressure probe, which applies
                                                ' no point force.
                                                If ForceNode <> 0 Then
                                                    NodeDoubles(0) = 0
                                                    ' zExtent / Abs(zExtent) gives only the sign of
                                                    ' zExtent, so the Y force points against it with
                                                    ' magnitude IndenterLoad / 2π; for example, zExtent
                                                    ' -5 and IndenterLoad 10 give +1.5915.
                                                    NodeDoubles(1) = -zExtent / Abs(zExtent) * (IndenterLoad / 2 / Math.PI)
                                                    NodeDoubles(2) = 0
                                                    nPressureLoad = 1
                                                    ' The pressure probe was already loaded through
                                                    ' plate edge pressure above, so no nodal force is
                                                    ' set for it.
                                                    If Test.FEProbeType = "Pressure" Then
                                                    Else
                                                        iErr = St7SetNodeForce3(State.FEModelNumber, ForceNode, nPressureLoad, NodeDoubles(0)) 'Set the node load with a vector
                                                    End If
                                                Else
                                                    iErr = 1
                                                End If
                                                If iErr = 0 Then
                                                    LogActivity("Deleting unused nodes...", False, False, False, State.LogTextColour)
                                                    ' The cleanup runs after all elements, restraints
                                                    ' and the force are set, and NumberDeleted receives
                                                    ' the count that is logged below.
                                                    iErr = St7DeleteUnusedNodes(State.FEModelNumber, NumberDeleted)
                                                    If iErr = 0 Then
                                                        LogActivity("Unused nodes deleted: " & NumberDeleted, False, False, False, State.LogTextColour)
                                                    Else
                                                        LogActivity("Unused nodes error", False, False, False, Color.Red)
                                                    End If
                                                Else
                                                    LogActivity("Force node error", False, False, False, Color.Red)
                                                End If
                                            Else
                                                LogActivity("Node Freedoms error", False, False, False, Color.Red)
                                            End If
                                        Else
                                            LogActivity("Freedoms error", False, False, False, Color.Red)
                                        End If
                                    Else
                                        LogActivity("Links error", False, False, False, Color.Red)
                                    End If

                                Else
                                    LogActivity("Beams error", False, False, False, Color.Red)
                                End If
                            Else
                                LogActivity("Plates file error", False, False, False, Color.Red)
                            End If

                        Else
                            LogActivity("Nodes file error", False, False, False, Color.Red)
                        End If

                    Else
                        LogActivity("Units error", False, False, False, Color.Red)
                    End If
                Else
                    LogActivity("Get units error", False, False, False, Color.Red)
                End If
            End If

            ' This table and property stage is reached only when the whole geometry stage
            ' succeeded.
            If iErr = 0 Then
                ShowProgress(0, 13, 15, 0, 0, "", "Creating properties....", "", False)
                LogActivity("Creating properties...", False, False, False, State.LogTextColour)
                If iErr = 0 Then
                    ' A specimen stress-strain table is created only when its first strain and
                    ' first stress are both non-zero. It has three rows, (0, 0), (strain1,
                    ' stress1) and (strain2, stress2), stored as consecutive pairs in
                    ' TableDoubles.
                    If SpecimenStrain1 <> 0 And SpecimenStress1 <> 0 Then
                        TableDoubles(0) = 0
                        TableDoubles(1) = 0
                        TableDoubles(2) = SpecimenStrain1
                        TableDoubles(3) = SpecimenStress1
                        TableDoubles(4) = SpecimenStrain2
                        TableDoubles(5) = SpecimenStress2
                        NumberOfEntries = 3

                        PropertyString = "Specimen"
                        ' The table is named Specimen so that the specimen nonlinear setup can
                        ' find it by name later. TableID is overwritten here and again by each
                        ' later table call.
                        iErr = St7NewTable(State.FEModelNumber, PropertyString, 4, NumberOfEntries, TableDoubles(0), TableID)
                        If iErr <> 0 Then
                            LogActivity("FE model specimen table values error. " & iErr, False, False, False, Color.Red)
                        End If
                    End If
                End If
                If iErr = 0 Then
                    ' The film table is created when both film strains are non-zero, rather than a
                    ' strain and a stress as the specimen test requires; the row layout is the
                    ' same.
                    If FilmStrain1 <> 0 And FilmStrain2 <> 0 Then
                        TableDoubles(0) = 0
                        TableDoubles(1) = 0
                        TableDoubles(2) = FilmStrain1
                        TableDoubles(3) = FilmStress1
                        TableDoubles(4) = FilmStrain2
                        TableDoubles(5) = FilmStress2
                        NumberOfEntries = 3
                        PropertyString = "Film"
                        iErr = St7NewTable(State.FEModelNumber, PropertyString, 4, NumberOfEntries, TableDoubles(0), TableID)

                        If iErr <> 0 Then
                            LogActivity("FE model film table values error. " & iErr, False, False, False, Color.Red)
                        End If
                    End If
                End If

                If iErr = 0 Then
                    PropertyType = 1
                    BeamType = "ZeroGap"
                    ' Beam property 1, named ZeroGap, is created with type 5 and, if that
                    ' succeeds, given point-contact data.
                    iErr = St7NewBeamProperty(State.FEModelNumber, PropertyType, 5, BeamType)
                    If iErr = 0 Then


                        ' Entry 0 is 10000, and the friction text is parsed twice, into entries 1
                        ' and 2; Val returns 0 for text with no leading number. This reads the
                        ' form's text box, not the Test.IndenterFriction value used in the
                        ' reference title.
                        ContactDoubles(0) = 10000
                        ContactDoubles(1) = Val(txtIndenterFriction.Text)
                        ContactDoubles(2) = Val(txtIndenterFriction.Text)
                        ContactDoubles(3) = 0
                        ContactIntegers(0) = 0
                        ContactIntegers(1) = 1
                        ContactIntegers(2) = 0
                        ContactIntegers(3) = 0
                        iErr = St7SetPointContactData(State.FEModelNumber, PropertyType, ContactIntegers(0), ContactDoubles(0))

                        If iErr <> 0 Then
                            LogActivity("FE model contact gap values error. " & iErr, False, False, False, Color.Red)
                        End If
                    End If

                    ' The plate property numbers match the values in row 3 of Plates: 1 for the
                    ' indenter, 2 for the specimen and 3 for the film.
                    If iErr = 0 Then
                        'Create the plate property for the indenter
                        PropertyString = "Indenter"
                        PropertyType = 1

                        iErr = St7NewPlateProperty(State.FEModelNumber, PropertyType, 3, 1, PropertyString)

                        ' Only the modulus and Poisson's ratio are set; the other six entries are
                        ' zeroed so that nothing from an earlier use of the buffer carries over.
                        MaterialsDoubles(0) = Test.IndenterModulus
                        MaterialsDoubles(1) = Test.IndenterPoissonsRatio
                        MaterialsDoubles(2) = 0
                        MaterialsDoubles(3) = 0
                        MaterialsDoubles(4) = 0
                        MaterialsDoubles(5) = 0
                        MaterialsDoubles(6) = 0
                        MaterialsDoubles(7) = 0

                        If iErr = 0 Then
                            ' The material is written only if the property was created, although
                            ' the buffer above is always filled.
                            iErr = St7SetPlateIsotropicMaterial(State.FEModelNumber, PropertyType, MaterialsDoubles(0))

                            If iErr <> 0 Then
                                LogActivity("FE model Indenter material property values error. " & iErr, False, False, False, Color.Red)
                            End If
                        Else
                            LogActivity("FE model indenter plate property values error. " & iErr, False, False, False, Color.Red)
                        End If
                    End If
                    If iErr = 0 Then
                        'Create the plate property for the specimen
                        PropertyString = "Specimen"
                        PropertyType = 2

                        iErr = St7NewPlateProperty(State.FEModelNumber, PropertyType, 3, 1, PropertyString)

                        MaterialsDoubles(0) = Test.SpecimenElasticModulus
                        MaterialsDoubles(1) = Test.SpecimenPoissonsRatio
                        MaterialsDoubles(2) = 0
                        MaterialsDoubles(3) = 0
                        MaterialsDoubles(4) = 0
                        MaterialsDoubles(5) = 0
                        MaterialsDoubles(6) = 0
                        MaterialsDoubles(7) = 0

                        If iErr = 0 Then iErr = St7SetPlateIsotropicMaterial(State.FEModelNumber, PropertyType, MaterialsDoubles(0))

                        If iErr = 0 Then
                            'Nonlinear analysis set here
                            If Test.SpecimenYieldStress <> 0 And optElasticPlastic.Checked = True Then
                                iErr = St7SetPlateNonlinearType(State.FEModelNumber, PropertyType, 1, 0)
                                If iErr = 0 Then iErr = St7GetTableID(State.FEModelNumber, PropertyString, 4, TableID)
                                If iErr = 0 Then
                                    iErr = St7SetPropertyTable(State.FEModelNumber, 2007, PropertyType, TableID)
                                Else
                                    LogActivity("FE model specimen property values error. " & iErr, False, False, False, Color.Red)
                                End If
                            End If
                            If iErr = 0 Then
                                ' With zero yield stress, the elastic-plastic choice falls back to
                                ' an elastic response and logs a warning. At this point TableID
                                ' holds whatever the most recent table call left in it.
                                If Test.SpecimenYieldStress = 0 And optElasticPlastic.Checked = True Then
                                    LogActivity("Warning: Y=0 setting specimen to elastic response.", False, False, True, Color.Red)
                                    iErr = St7SetPlateNonlinearType(State.FEModelNumber, PropertyType, 0, 0)
                                    If iErr = 0 Then iErr = St7SetPropertyTable(State.FEModelNumber, 2007, PropertyType, TableID)
                                End If
                            End If
                            ' The elastic option sets nonlinear type 0 and attaches TableID in the
                            ' same way, whatever the yield stress.
                            If optElastic.Checked Then
                                iErr = St7SetPlateNonlinearType(State.FEModelNumber, PropertyType, 0, 0)
                                If iErr = 0 Then iErr = St7SetPropertyTable(State.FEModelNumber, 2007, PropertyType, TableID)
                            End If
                        End If
                    End If
                    'Create the plate property for the film
                    PropertyString = "Film"
                    PropertyType = 3

                    ' PropertyString and PropertyType are set outside the error check, but every
                    ' film API call is guarded by iErr.
                    If iErr = 0 Then iErr = St7NewPlateProperty(State.FEModelNumber, PropertyType, 3, 1, PropertyString)

                    ' Only entries 0 and 1 are rewritten; entries 2 to 7 keep the zeros written
                    ' for the specimen material.
                    MaterialsDoubles(0) = Test.FilmElasticModulus
                    MaterialsDoubles(1) = Test.FilmPoissonsRatio

                    If iErr = 0 Then iErr = St7SetPlateIsotropicMaterial(State.FEModelNumber, PropertyType, MaterialsDoubles(0))

                    If iErr = 0 Then
                        ' The film follows the same three cases as the specimen, looking up the
                        ' table named Film instead.
                        If Test.FilmYieldStress <> 0 And optElasticPlastic.Checked = True Then

                            iErr = St7SetPlateNonlinearType(State.FEModelNumber, PropertyType, 1, 0)
                            If iErr = 0 Then iErr = St7GetTableID(State.FEModelNumber, PropertyString, 4, TableID)
                            If iErr = 0 Then
                                iErr = St7SetPropertyTable(State.FEModelNumber, 2007, PropertyType, TableID)
                            Else
                                LogActivity("FE model film property values error. " & iErr, False, False, False, Color.Red)
                            End If

                        End If
                        If iErr = 0 Then
                            If Test.FilmYieldStress = 0 And optElasticPlastic.Checked = True Then
                                LogActivity("Warning: Y=0 setting film to elastic response.", False, False, True, Color.Red)
                                iErr = St7SetPlateNonlinearType(State.FEModelNumber, PropertyType, 0, 0)
                                If iErr = 0 Then iErr = St7SetPropertyTable(State.FEModelNumber, 2007, PropertyType, TableID)
                            End If

                            If optElastic.Checked Then
                                iErr = St7SetPlateNonlinearType(State.FEModelNumber, PropertyType, 0, 0)
                                If iErr = 0 Then iErr = St7SetPropertyTable(State.FEModelNumber, 2007, PropertyType, TableID)
                            End If
                        End If

                    End If


                    If iErr = 0 Then
                        ShowProgress(0, 14, 15, 0, 0, "", "Creating load steps....", "", False)
                        LogActivity("Creating load steps...", False, False, False, State.LogTextColour)
                        ' A missing script file counts as an error: iErr is set to 1, and no
                        ' increments, solver options or save are attempted.
                        If My.Computer.FileSystem.FileExists(Test.FEScriptFile) Then
                            LogActivity("Script file: " & Test.FEScriptFile, False, False, False, State.LogTextColour)
                            LoadStepFile = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)

                            'Set all the load steps and load increments
                            State.TestForceApplication = ReadRecord(LoadIn, 1, ",")
                            ' IncrementNumber counts only the increments actually added, so it
                            ' stays aligned with the increments created in the model.
                            IncrementNumber = 0
                            nPressureLoad = 1 'Currently only one load case used 
                            ' Each line is split on commas, with record 1 taken as the action and
                            ' record 3 as the normalised load factor. Only Loading, Unloading and
                            ' Maximum lines create increments, numbered 1 upwards in file order,
                            ' so any other line is skipped without advancing the count. For
                            ' example, a Loading line with 0.25 in record 3 adds an increment
                            ' named Loading with factor 0.25 on load case 1.
                            Do While LoadStepFile.EndOfStream = False 'Read through the file until it ends
                                LoadIn = LoadStepFile.ReadLine 'Read a line from the load steps file
                                State.TestForceApplication = ReadRecord(LoadIn, 1, ",")
                                If State.TestForceApplication = "Loading" Or State.TestForceApplication = "Unloading" Or State.TestForceApplication = "Maximum" Then 'Only add load inccrements on these three items in the file
                                    IncrementNumber = IncrementNumber + 1
                                    NormalisedForce = Val(ReadRecord(LoadIn, 3, ","))
                                    PropertyString = State.TestForceApplication 'Name of the increment from the action string
                                    ' Increment names come from the action word, so several
                                    ' increments can share a name; the factor call addresses each
                                    ' one by IncrementNumber, which must follow the order of these
                                    ' add calls.
                                    iErr = St7AddNonlinearIncrement(State.FEModelNumber, PropertyString) 'Create the increment
                                    If iErr = 0 Then
                                        iErr = St7SetNonlinearLoadIncrementFactor(State.FEModelNumber, IncrementNumber, nPressureLoad, NormalisedForce) 'Set the increment figures
                                    End If

                                End If
                                If iErr <> 0 Then Exit Do 'Exit if there is an error
                            Loop

                            ' The reader is closed after the loop whether the file ended or an API
                            ' error stopped the loop.
                            LoadStepFile.Close()
                            LoadStepFile = Nothing

                            'Set solver options
                            If iErr = 0 Then
                                ShowProgress(0, 15, 15, 0, 0, "", "Solver options....", "", False)
                                LogActivity("Setting solver options...", False, False, False, State.LogTextColour)
                                'kECOReactionForces
                                iErr = St7SetEntityResult(State.FEModelNumber, 17, 1)

                                ' Solver logical parameter 4 follows the geometry check box, set
                                ' to 1 when checked and 0 otherwise.
                                If chkGeometry.Checked Then

                                    iValue = 1
                                    If iErr = 0 Then iErr = St7SetSolverLogicalParameter(State.FEModelNumber, 4, iValue)
                                Else
                                    iValue = 0
                                    If iErr = 0 Then iErr = St7SetSolverLogicalParameter(State.FEModelNumber, 4, iValue)
                                End If

                                ' Logical parameter 2 follows the two material options; if neither
                                ' option is checked, it is not set here.
                                If optElastic.Checked Then
                                    iValue = 0
                                    If iErr = 0 Then iErr = St7SetSolverLogicalParameter(State.FEModelNumber, 2, iValue)
                                End If

                                If optElasticPlastic.Checked Then
                                    iValue = 1
                                    If iErr = 0 Then iErr = St7SetSolverLogicalParameter(State.FEModelNumber, 2, iValue)
                                End If

                                iValue = 0 'Turning create or delete link stiffness array off (fast solver)
                                If iErr = 0 Then iErr = St7SetSolverLogicalParameter(State.FEModelNumber, 6, iValue)

                                iValue = 1 'Allow for possible singular matrix (constraint stabilisation) [Pastor, Int J. Num. Meth. Eng 2009]
                                If iErr = 0 Then iErr = St7SetSolverLogicalParameter(State.FEModelNumber, 19, iValue)

                                'Solver tolerances (Increases speed)
                                MaximumIterations = Setup.FEMaximumIterations
                                DisplacementTolerance = Setup.FEDisplacementTolerance
                                ResidualTolerance = Setup.FEResidualTolerance
                                ZipTolerance = Setup.FEZipTolerance

                                If iErr = 0 Then iErr = St7SetSolverIntegerParameter(State.FEModelNumber, 5, MaximumIterations)
                                If iErr = 0 Then iErr = St7SetSolverDoubleParameter(State.FEModelNumber, 4, DisplacementTolerance)
                                If iErr = 0 Then iErr = St7SetSolverDoubleParameter(State.FEModelNumber, 5, ResidualTolerance)

                                If iErr = 0 Then 'Save the file
                                    LogActivity("Saving file.....", False, False, False, State.LogTextColour)

                                    ' The totals are fetched only for the log. Each call
                                    ' overwrites iErr, and the save call overwrites it again, so
                                    ' the outcome depends on the save alone.
                                    iErr = St7GetTotal(State.FEModelNumber, 0, nNode)
                                    iErr = St7GetTotal(State.FEModelNumber, 1, nBeam)
                                    iErr = St7GetTotal(State.FEModelNumber, 2, nPlate)

                                    LogActivity("Model :" & Test.DetailTitle, False, False, False, State.LogTextColour)
                                    LogActivity("Total Nodes :" & Str(nNode), False, False, False, State.LogTextColour)
                                    LogActivity("Total Beams :" & Str(nBeam), False, False, False, State.LogTextColour)
                                    LogActivity("Total Plates:" & Str(nPlate), False, False, False, State.LogTextColour)

                                    iErr = St7SaveFile(State.FEModelNumber)
                                    If iErr <> 0 Then
                                        LogActivity("Save file error", False, False, False, Color.Red)
                                    End If
                                Else
                                    ' This message is logged when any of the solver option calls
                                    ' failed.
                                    LogActivity("Zip file error", False, False, False, Color.Red)
                                End If

                            Else
                                LogActivity("Load steps error", False, False, False, Color.Red)
                            End If
                        Else
                            iErr = 1
                            LogActivity("Script file error: " & Test.FEScriptFile, False, False, False, Color.Red)
                        End If
                    Else
                        LogActivity("Properties error", False, False, False, Color.Red)
                    End If
                Else
                    LogActivity("Tables error", False, False, False, Color.Red)
                End If
            Else
                LogActivity("Geometry error", False, False, False, Color.Red)
            End If

            ' Clears the progress display whatever the outcome.
            ShowProgress(0, 0, 0, 0, 0, "", " ", "", False)

            ' The file is closed on success and failure alike. The close result goes to mErr and
            ' does not affect the returned value.
            mErr = St7CloseFile(State.FEModelNumber)
            If iErr <> 0 Then
                ' The API text for the failing code is read into eStr, up to 255 characters, then
                ' logged and shown to the user before False is returned.
                mErr = St7GetAPIErrorString(iErr, eStr, 255)
                LogActivity("Strand API Error: " & Trim(eStr) & vbCrLf, False, False, False, Color.Red)
                DisplayMessage("Strand error building model: " & iErr, 0, "Error")
                Return (False)
            Else
                LogActivity("Model created.", False, False, False, State.LogTextColour)
                Return (True)
            End If

        Else
            ' No file was created on this path, so there is nothing to close.
            Return (False)
        End If

    End Function
#End Region

End Class
