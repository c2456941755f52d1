' Builds the in-memory finite element indentation model from the current test settings and the
' mesh already held in Nodes and Plates. It first derives two-point stress–strain curves for the
' specimen and the film. It then rescales node coordinates to the current extents and tags each
' plate as substrate or film by depth. Next it finds the force node at the origin and, depending
' on the probe type, appends tip nodes, contact beams, links to that node and freedom rows.
' Finally it adds constraint rows on the axis and the outer boundaries. All work is done on shared
' form state (Nodes, Plates, Beams, Links, Freedoms, Test, State), and the order matters: the
' contact pass needs ForceNode and the rescaled coordinates, and the freedom pass also visits the
' nodes the contact pass appended.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmModelling
    Inherits Form

#Region "Finite element model file creation"

    ''' <summary>
    ''' Returns False at once, after a message, when State.FEModelFile is blank or only spaces.
    ''' Otherwise it returns True unless gblProcessCancelled is set by the end of the build.
    ''' </summary>
    Function PrepareModelFile() As Boolean

        Dim m As Single 'Indenter angle
        Dim ProbeCorrected As Boolean

        Dim Z1 As Single
        Dim ZStart As Single
        Dim zTotal As Single

        Dim rGrad As Single
        Dim rCorrectionFactor As Single
        Dim rRadius As Single
        Dim ProbeArea As Single
        Dim ProbeVolume As Single

        Dim k As Integer
        Dim ProcessCancelled As Boolean

        Dim aMatrix As Object
        Dim ConstrainedNode1 As Integer
        Dim ConstrainedNode2 As Integer
        Dim ContactNode As Integer
        Dim ContactNodeNum As Integer
        Dim ContactNodeInitial As Single
        Dim ContactFound As Boolean
        Dim SphereContact As Boolean
        Dim F As Integer
        Dim C As Integer
        Dim N1, N2, N3, N4 As Integer
        Dim Freedom As Integer
        Dim PlateNumber As Integer
        Dim LastAppliedCode As Integer
        Dim ErrorResponse As Single

        Dim BeamNodeStringY As String
        Dim BeamNodeStringZ As String
        Dim StringLen As String
        Dim PenetratingConeHeight As Single
        Dim SubstrateZStart As Single
        Dim LastStringY, LastStringZ As String
        Dim rDecrease As Single
        Dim NewIndenterRadius As Single

        Dim iNode1 As Integer
        Dim iNode2 As Integer
        Dim iNode3 As Integer
        Dim Distance1 As Single
        Dim Distance2 As Single
        Dim CheckNode As Integer
        Dim PrevCross As Integer
        Dim cnt As Integer
        Dim CheckDistance As Single
        Dim lArea As Single
        Dim ActualFilmThickness As Single
        Dim FirstElasticBeam As Boolean

        Dim FirstBeam As Boolean
        Dim FirstPlastic As Boolean


        Dim msg As String
        Dim SaveAnswer As Integer
        Dim Title As String

        Dim FaceNode1 As Integer
        Dim FaceNode2 As Integer
        Dim FaceNode3 As Integer
        Dim FaceNode4 As Integer
        Dim EdgeLength As Single
        Dim SignEdge As Single

        Dim s As Single
        Dim ri, zi As Single 'Coordinates of intersection of line from probe spherical centre
        Dim zProbeCentre As Single 'Cartesian coordinates of probe spherical centre
        Dim rProbeCentre As Single 'Cartesian coordinates of probe spherical centre

        Dim r1, c1, C2 As Single 'Temporary variable for correcting probe displacements
        Dim fExpansionFactor, xCorr As Single 'Temporary variable for correcting probe displacements

        Dim SurfaceInterNodeY, InterNodeY, YStep As Double
        Dim FEBranchY As Double
        Dim FEBranchZ As Double
        Dim CheckIndent As Double
        Dim dYMin As Double

        '*******Initialise variables*******
        PrepareModelFile = False
        InitialiseArrays(False, False, True, True, True)
        Z1 = 0
        ZStart = 0
        IndenterLoad = 0
        rGrad = 0
        msg = ""
        k = 0
        iErr = 0
        SphereContact = False
        '*************************************

        '*******Load up basic parameters*******
        If Trim(State.FEModelFile) <> "" Then
            PlateNumber = 0
            LastAppliedCode = 0
            PropertyType = 0
            zProbeCentre = 0
            rProbeCentre = 0
            InitialiseVariables()
            ' Val gives 0 for non-numeric text. m is used in different ways depending on the
            ' probe: as the sphere size in the sphere profile, and as the angle passed to Radians
            ' for the cone. The punch branch reads Test.FEIndenterAngle instead and uses it as a
            ' radius limit.
            m = Val(txtFEIndenterAngle.Text)
            ProbeCorrected = chkProbeCorrection.Checked

            'Set indenter load
            '-----------------
            IndenterLoad = -1 * Test.FEMaxLoad


            'Set up material properties
            '----------------------------
            If Test.SpecimenElasticModulus <> 0 Then
                ' The curve has two points. The first is at yield, with strain1 = yield / E. The
                ' second is at 1000 times that strain, with the stress rising by the strain index
                ' per unit strain. Example: yield 200, E 200000 and index 500 give strain1 0.001,
                ' strain2 1 and stress2 = 200 + 0.999·500 = 699.5. A zero index gives a flat
                ' second point, and a zero modulus zeroes all four values so that nothing is
                ' divided by zero.
                SpecimenStress1 = Test.SpecimenYieldStress
                SpecimenStrain1 = SpecimenStress1 / Test.SpecimenElasticModulus
                SpecimenStrain2 = 1000 * SpecimenStrain1
                If Test.SpecimenStrainIndex <> 0 Then
                    SpecimenStress2 = SpecimenStress1 + (SpecimenStrain2 - SpecimenStrain1) * Test.SpecimenStrainIndex
                Else
                    SpecimenStress2 = SpecimenStress1
                End If
            Else
                SpecimenStress1 = 0
                SpecimenStrain1 = 0
                SpecimenStress2 = 0
                SpecimenStrain2 = 0
            End If

            ' The film curve is built the same way as the specimen curve, from the film modulus,
            ' yield stress and strain index.
            If Test.FilmElasticModulus <> 0 Then
                FilmStress1 = Test.FilmYieldStress
                FilmStrain1 = FilmStress1 / Test.FilmElasticModulus
                FilmStrain2 = 1000 * FilmStrain1
                If Test.FilmStrainIndex <> 0 Then
                    FilmStress2 = FilmStress1 + (FilmStrain2 - FilmStrain1) * Test.FilmStrainIndex
                Else
                    FilmStress2 = FilmStress1
                End If
            Else
                FilmStress1 = 0
                FilmStrain1 = 0
                FilmStress2 = 0
                FilmStrain2 = 0
            End If
            '**************************************

            'Create file
            '************
            LogActivity("Building mode file...", False, False, False, State.LogTextColour)
            ShowProgress(0, 1, 5, 0, 0, "", "Assembling nodes....", "", False)

            If State.FEModelFile = "" Then
                msg = "Must open an FEA model file first. "
                DisplayMessage(msg, 0, "Error")
                iErr = 99
                gblProcessCancelled = True
            Else
                iErr = 0
            End If

            If iErr = 0 Then

                'Scale node locations
                '---------------------
                ShowProgress(0, 1, 15, 0, 0, "", "Rescaling node coordinates....", "", False)
                ' Rescaling runs when the film thickness or either extent differs from its Present
                ' value. If only the thickness changed, both ratios are 1 and coordinates change
                ' only by rounding to 8 places. Present extents of zero skip the step so that
                ' nothing is divided by zero.
                If (PresentFilmThickness <> Test.FilmThickness) Or (PresentrExtent <> rExtent) Or (PresentzExtent <> zExtent) Then
                    If (PresentrExtent <> 0 And PresentzExtent <> 0) Then
                        LogActivity("Rescaling nodes...", False, False, False, State.LogTextColour)
                        For k = 1 To UBound(Nodes, 2)
                            ShowProgress(0, 1, 15, 0, 0, "", "Rescaling node coordinates: " & VB6.Format(k, "###0"), "", False)
                            ' Each coordinate is multiplied by the new extent over the present
                            ' one. For example, with PresentrExtent 10 and rExtent 20, a node at 3
                            ' moves to 6.
                            Nodes(1, k) = Math.Round(Nodes(1, k) * rExtent / PresentrExtent, 8)
                            Nodes(2, k) = Math.Round(Nodes(2, k) * zExtent / PresentzExtent, 8)
                        Next
                    End If
                End If
            End If


            'Set default substrate properties to all plates
            '----------------------------------------------
            If gblProcessCancelled = False Then

                LogActivity("Assigning plate properties (substrate)...", False, False, False, State.LogTextColour)
                PropertyType = 2
                ShowProgress(0, 2, 15, 0, 0, "", "Setting plate properties....", "", False)
                ' Every plate starts as property type 2 (substrate). The film branch below may
                ' then overwrite column 3 with type 3.
                For k = 1 To UBound(Plates, 2)
                    ShowProgress(0, 2, 15, 0, 0, "", "Setting plate properties: " & VB6.Format(k, "####0"), "", False)
                    Plates(3, k) = PropertyType
                Next k

                'Reset film properties of appropriate plates
                '---------------------------------------------
                If Test.FilmThickness > 0 Then
                    PropertyType = 3
                    LogActivity("Assigning plate properties (film)...", False, False, False, State.LogTextColour)
                    'First assign substrate
                    PropertyType = 2
                    For k = 1 To UBound(Plates, 2)
                        Plates(3, k) = PropertyType
                    Next k
                    'Now assign film properties
                    PropertyType = 3
                    ' A plate becomes film (property 3) when any one of its nodes lies less than
                    ' the film thickness from the surface. A fourth node entry of zero is not
                    ' matched, so three-node plates use their first three nodes. Every node is scanned for every plate, so the cost is
                    ' plates times nodes.
                    For k = 1 To UBound(Plates, 2)
                        ShowProgress(0, 2, 15, 0, 0, "", "Setting plate properties: " & VB6.Format(k, "####0"), "", False)
                        N1 = Plates(4, k)
                        N2 = Plates(5, k)
                        N3 = Plates(6, k)
                        N4 = Plates(7, k)
                        For C = 1 To UBound(Nodes, 2)
                            If N1 = Nodes(0, C) Or N2 = Nodes(0, C) Or N3 = Nodes(0, C) Or (N4 = Nodes(0, C) And N4 <> 0) Then
                                If Math.Abs(Nodes(2, C)) < Test.FilmThickness Then
                                    Plates(3, k) = PropertyType
                                    Exit For
                                End If
                            End If
                        Next C
                    Next k
                End If

                'Find node to which refernece force is to be applied
                '-----------------------------------------------------
                For C = 1 To UBound(Nodes, 2)
                    ' The force node is the first node, in array order, lying exactly at 0, 0. If
                    ' no node matches exactly, this loop leaves ForceNode unset, and the links
                    ' below use whatever value it already held.
                    ShowProgress(0, 1, 15, 0, 0, "", "Finding force node: " & VB6.Format(C, "###0"), "", False)
                    If Nodes(1, C) = 0 And Nodes(2, C) = 0 Then
                        ForceNode = Nodes(0, C)
                        Exit For
                    End If
                Next C

                'Add elements connecting indenter tip to specimen surface
                '----------------------------------------------------------
                ShowProgress(0, 3, 15, 0, 0, "", "Assembling contact elements....", "", False)

                ' These counters restart on each call, so beam and link numbers for the rows added
                ' here begin at 1.
                BeamNumber = 0
                N1 = 0
                N2 = 0
                LinkNumber = 0
                Freedom = 0
                ' nNode is fixed before the contact loop, so nodes appended inside the loop are
                ' never visited by it.
                nNode = UBound(Nodes, 2)
                nBeam = UBound(Beams, 2) - 1

                LogActivity("Adding indenter nodes...", False, False, False, State.LogTextColour)
                LogActivity("Creating contact elements...", False, False, False, State.LogTextColour)

                ' Only nodes whose column 2 is zero and column 1 is non-zero are handled, which
                ' means the surface row without the node on the axis.
                For C = 1 To nNode
                    If Nodes(1, C) <> 0 And Nodes(2, C) = 0 Then 'Only if indenter node
                        ShowProgress(0, 3, 15, 0, 0, "", "Assembling contact elements: " & VB6.Format(C, "####0"), "", False)
                        ContactFound = False

                        ' Sphere contact covers surface nodes out to half of m and half of
                        ' rExtent. The height is -sign(zExtent)·m - sqrt(m² - r²). With zExtent
                        ' negative, m 10 and r 6, this is 10 - 8 = 2: the gap between the sphere
                        ' and the flat surface at that radius.
                        If Test.FEProbeType = "Sphere" Then
                            If Nodes(1, C) <= 0.5 * m And Nodes(1, C) <= 0.5 * rExtent Then
                                ContactNodeInitial = -zExtent / Math.Abs(zExtent) * m - Math.Sqrt(m ^ 2 - Nodes(1, C) ^ 2)

                                'Correct beam end positions for probe penetration
                                If ProbeCorrected Then
                                    rRadius = ContactNodeInitial
                                    r1 = Nodes(1, C)
                                    rCorrectionFactor = ProbeCalibrationFactor(rRadius)
                                    If rCorrectionFactor > 0 And rCorrectionFactor <> 1 Then
                                        ' This runs only when ProbeCalibrationFactor gives a
                                        ' positive factor other than 1; otherwise the uncorrected
                                        ' height stays. The radius is stretched to c1 =
                                        ' r1·sqrt(factor). C2 is then the radius of a sphere whose
                                        ' cap of height rRadius has base radius c1, and the new
                                        ' height is that sphere's sag at r1. Example: r1 6, height
                                        ' 2 and factor 4 give c1 12, C2 = (144 + 4) / 4 = 37, and
                                        ' a height of 37 - sqrt(1369 - 36) ≈ 0.49.
                                        c1 = Math.Sqrt((r1 ^ 2) * rCorrectionFactor)
                                        C2 = (c1 ^ 2 + rRadius ^ 2) / (2 * rRadius)
                                        ContactNodeInitial = C2 - Math.Sqrt(C2 ^ 2 - r1 ^ 2)
                                    End If
                                End If

                                ContactFound = True
                                SphereContact = True
                            End If
                        End If

                        If Test.FEProbeType = "Cone" Then
                            ' Cone contact covers surface nodes out to a quarter of rExtent. The
                            ' height is r divided by the tangent of Radians(m), given the sign
                            ' opposite to zExtent's and rounded to 8 places.
                            If Nodes(1, C) <= 0.25 * rExtent Then
                                ContactNodeInitial = -zExtent / Math.Abs(zExtent) * Math.Round(Nodes(1, C) / Math.Tan(Radians(m)), 8)

                                'Correct beam end positions for probe penetration
                                If ProbeCorrected Then
                                    rRadius = ContactNodeInitial
                                    r1 = Nodes(1, C)
                                    rCorrectionFactor = ProbeCalibrationFactor(rRadius)
                                    If rCorrectionFactor > 0 And rCorrectionFactor <> 1 Then
                                        ' The corrected cone uses the same stretched radius c1 and
                                        ' converts Atan(c1 / rRadius) to degrees. If Radians
                                        ' converts back, the new height reduces to r1·rRadius /
                                        ' c1, which is the old height divided by sqrt(factor); a
                                        ' factor of 4 halves it.
                                        c1 = Math.Sqrt((r1 ^ 2) * rCorrectionFactor)
                                        C2 = Math.Atan(c1 / rRadius) * 360 / 2 / Math.PI
                                        ContactNodeInitial = r1 / Math.Tan(Radians(C2))
                                    End If
                                End If

                                ContactFound = True
                            End If
                        End If

                        If Test.FEProbeType = "Punch" Then
                            ' Punch contact applies to surface nodes whose radius is at most
                            ' Test.FEIndenterAngle, each at a fixed height of 1 percent of
                            ' rExtent.
                            If Nodes(1, C) <= Test.FEIndenterAngle Then
                                ContactNodeInitial = -zExtent / Math.Abs(zExtent) * 0.01 * rExtent
                                ContactFound = True
                            Else
                                ' This Exit For leaves the whole node loop at the first surface
                                ' node beyond the punch radius. Any later surface node in array
                                ' order then gets no contact, even if it lies inside that radius.
                                Exit For
                            End If
                        End If

                        ' A pressure probe creates no contact elements.
                        If Test.FEProbeType = "Pressure" Then
                            ContactFound = False
                        End If

                        If ContactFound = True Then
                            ' A height below 1e-7, or any punch node, gets no beam. Instead the
                            ' surface node itself is linked straight to ForceNode, and the log
                            ' warns of a minimum-dimension beam. Each link row holds the link
                            ' number, the node, ForceNode and the dof codes.
                            If Math.Abs(ContactNodeInitial) < 0.0000001 Or Test.FEProbeType = "Punch" Then
                                LogActivity("Warning, beam of minimum dimension at node: " & CStr(Nodes(1, C)), False, False, True, State.LogTextColour)
                                LinkNumber = LinkNumber + 1
                                ReDim Preserve Links(6, UBound(Links, 2) + 1)
                                N1 = Nodes(0, C)
                                Links(0, UBound(Links, 2)) = LinkNumber
                                Links(1, UBound(Links, 2)) = N1
                                Links(2, UBound(Links, 2)) = ForceNode
                                Links(3, UBound(Links, 2)) = 1 'Control dof
                                Links(4, UBound(Links, 2)) = 0
                                Links(5, UBound(Links, 2)) = 1 'Controlled dof
                                Links(6, UBound(Links, 2)) = 0
                            Else

                                ' In the other case, a new tip node numbered MaxNodeNumber + 1 is
                                ' placed at the same column-1 coordinate (held in Z1), with column
                                ' 2 set to the contact height. MaxNodeNumber must already be the
                                ' highest node number in use, or node numbers will clash.
                                N1 = Nodes(0, C)
                                MaxNodeNumber = MaxNodeNumber + 1
                                ContactNodeNum = MaxNodeNumber
                                Z1 = Nodes(1, C)
                                ReDim Preserve Nodes(2, UBound(Nodes, 2) + 1)
                                Nodes(0, UBound(Nodes, 2)) = MaxNodeNumber
                                Nodes(1, UBound(Nodes, 2)) = Z1
                                Nodes(2, UBound(Nodes, 2)) = ContactNodeInitial

                                ' A beam of material 1, property 1 runs from the surface node to
                                ' the new tip node.
                                BeamNumber = BeamNumber + 1
                                ReDim Preserve Beams(4, UBound(Beams, 2) + 1)
                                Beams(0, UBound(Beams, 2)) = BeamNumber
                                Beams(1, UBound(Beams, 2)) = 1     'Material 1
                                Beams(2, UBound(Beams, 2)) = 1     'Property 1
                                Beams(3, UBound(Beams, 2)) = N1
                                Beams(4, UBound(Beams, 2)) = ContactNodeNum

                                ' The tip node, not the surface node, is linked to ForceNode, so
                                ' the surface node is tied to ForceNode only through the beam.
                                LinkNumber = LinkNumber + 1
                                ReDim Preserve Links(6, UBound(Links, 2) + 1)
                                Links(0, UBound(Links, 2)) = LinkNumber
                                Links(1, UBound(Links, 2)) = ContactNodeNum
                                Links(2, UBound(Links, 2)) = ForceNode
                                Links(3, UBound(Links, 2)) = 1 'Control dof
                                Links(4, UBound(Links, 2)) = 0
                                Links(5, UBound(Links, 2)) = 1 'Controlled dof
                                Links(6, UBound(Links, 2)) = 0

                                ' Each tip node also gets a freedom row with the same flags as the
                                ' axis rows below: Y translational entry 0 and all others 1.
                                Freedom = Freedom + 1
                                ReDim Preserve Freedoms(8, UBound(Freedoms, 2) + 1)
                                Freedoms(0, UBound(Freedoms, 2)) = 1 'Displacement constraint=1
                                Freedoms(1, UBound(Freedoms, 2)) = ContactNodeNum 'Node number for z translational dof
                                Freedoms(2, UBound(Freedoms, 2)) = 1 '1=active (for displacement control) 0 = load control
                                Freedoms(3, UBound(Freedoms, 2)) = 1 'X translational freedom
                                Freedoms(4, UBound(Freedoms, 2)) = 0 'Y translational freedom
                                Freedoms(5, UBound(Freedoms, 2)) = 1 'Z translational freedom
                                Freedoms(6, UBound(Freedoms, 2)) = 1 'Rotation about X axis
                                Freedoms(7, UBound(Freedoms, 2)) = 1 'Rotation about Y axis
                                Freedoms(8, UBound(Freedoms, 2)) = 1 'Rotation about Z axis
                            End If
                        End If
                    End If
                Next C

                'Assign freedom conditions
                '--------------------------
                ShowProgress(0, 4, 15, 0, 0, "", "Assembling freedoms....", "", False)
                LogActivity("Assigning freedom conditions...", False, False, False, State.LogTextColour)

                ' Freedom restarts from the number of rows already present, so it keeps counting
                ' rows across both passes. This loop's bound also includes the tip nodes appended
                ' above.
                Freedom = UBound(Freedoms, 2)
                For C = 1 To UBound(Nodes, 2)
                    ' Axis nodes (column 1 exactly zero) get the Y-entry-0 row, except those
                    ' exactly at zExtent. ForceNode at the origin is one of these.
                    If Nodes(1, C) = 0 And Nodes(2, C) <> zExtent Then 'center node or substrate surface
                        ShowProgress(0, 4, 15, 0, 0, "", "Assembling freedoms: " & VB6.Format(C, "####0"), "", False)
                        Freedom = Freedom + 1
                        ReDim Preserve Freedoms(8, UBound(Freedoms, 2) + 1)
                        Freedoms(0, UBound(Freedoms, 2)) = 1 'Displacement constraint=1
                        Freedoms(1, UBound(Freedoms, 2)) = Nodes(0, C) 'Node number for z translational dof
                        Freedoms(2, UBound(Freedoms, 2)) = 1 '1=active (for displacement control) 0 = load control
                        Freedoms(3, UBound(Freedoms, 2)) = 1 'X translational freedom
                        Freedoms(4, UBound(Freedoms, 2)) = 0 'Y translational freedom
                        Freedoms(5, UBound(Freedoms, 2)) = 1 'Z translational freedom
                        Freedoms(6, UBound(Freedoms, 2)) = 1 'Rotation about X axis
                        Freedoms(7, UBound(Freedoms, 2)) = 1 'Rotation about Y axis
                        Freedoms(8, UBound(Freedoms, 2)) = 1 'Rotation about Z axis
                    End If
                    ' Nodes on the outer radius or the far z boundary get a row with every entry
                    ' 1. Both sides of the comparison are rounded to 5 places, so rescaling drift
                    ' does not cause a boundary node to be missed. An axis node at zExtent skips
                    ' the previous row and takes only this one.
                    If Math.Round(Nodes(1, C), 5) = Math.Round(rExtent, 5) Or Math.Round(Nodes(2, C), 5) = Math.Round(zExtent, 5) Then
                        Freedom = Freedom + 1
                        ReDim Preserve Freedoms(8, UBound(Freedoms, 2) + 1)
                        Freedoms(0, UBound(Freedoms, 2)) = 1 'Displacement constraint=1
                        Freedoms(1, UBound(Freedoms, 2)) = Nodes(0, C) 'Node number for z translational dof
                        Freedoms(2, UBound(Freedoms, 2)) = 1 '1=active (for displacement control) 0 = load control
                        Freedoms(3, UBound(Freedoms, 2)) = 1 'X translational freedom
                        Freedoms(4, UBound(Freedoms, 2)) = 1 'Y translational freedom
                        Freedoms(5, UBound(Freedoms, 2)) = 1 'Z translational freedom
                        Freedoms(6, UBound(Freedoms, 2)) = 1 'Rotation about X axis
                        Freedoms(7, UBound(Freedoms, 2)) = 1 'Rotation about Y axis
                        Freedoms(8, UBound(Freedoms, 2)) = 1 'Rotation about Z axis
                    End If
                Next C

                ' The logged figure is the upper bound of the second dimension of Freedoms, which
                ' is the index of the last row.
                LogActivity("Freedoms: " & UBound(Freedoms, 2), False, False, False, State.LogTextColour)

                ShowProgress(0, 5, 15, 0, 0, "", "Writing file....", "", False)
            End If

            ' True is returned when a model file name is set and the build was not cancelled, and
            ' the cancel flag is reset on the way out.
            PrepareModelFile = Not gblProcessCancelled
            gblProcessCancelled = False
        Else
            ' With a blank or whitespace-only file name, only the initial resets above have run,
            ' and no mesh array has been changed beyond them.
            PrepareModelFile = False
            DisplayMessage("No file specified.", 0, "Error")
        End If

        Exit Function


        '*******Handle errors*******
FileWriteError:
        ' Any error except number 32755 goes to ProcessError. A response of 5 resumes at the
        ' statement after the failure, and any other response retries the failing statement. Error
        ' 32755 falls through to End Function, so the return value stays as last set.
        If Err.Number <> 32755 Then
            ErrorResponse = ProcessError(Err.Number, Err.Description, Err.Source, "Modelling data.")
            If ErrorResponse = 5 Then Resume Next
            Resume
        End If

    End Function

#End Region


End Class
