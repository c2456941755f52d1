' Computes the depth and force an indentation or cantilever test would reach from models of the
' tip and specimen, and builds a calibration scan from the output waveform. CalculateDepth and
' CalculateForce read the shared Test, Setup, State and sensor objects, choose a model by
' application, indenter type and test phase (ContactMode), and return a Single; most loading and
' unloading branches of one are algebraic inverses of the other. Both also write shared state:
' several IC branches clear a sensor's VoltsFilteredZero, and Max Hold stamps
' State.AnalysisCreepTime and stores State.AnalysisCreepDepth, which later unloading depths add
' back. CalculateScanData fills garrScanData from garrWaveForm, runs it through FFT, a
' per-coefficient tip-compliance product and InverseFourier, then copies the results into display
' and file rows.
Imports System.Math

Module mod_Sensors
    ''' <summary>
    ''' Returns the depth reached at ForceValue in phase ContactMode. In depth control, except IC,
    ''' it returns the measured depth; otherwise it picks a model. Branches whose inputs are zero
    ''' usually fall back to DepthSensor.ValuePresent, and an unlisted application leaves Depth at
    ''' its initial 0. Both parameters are ByRef, but neither is assigned here.
    ''' </summary>
    Public Function CalculateDepth(ByRef ContactMode As String, ByRef ForceValue As Single) As Single

        ' Locals are reused with branch-specific meanings: n1 starts as the composite modulus and
        ' some branches overwrite it with a plastic depth, while K1, K2, B1 and B2 hold depths,
        ' areas or forces depending on the branch.
        Dim K1 As Single
        Dim K2 As Single
        Dim K3 As Single
        Dim A As Single
        Dim fldTemp As Single
        Dim fldTemp2 As Single
        Dim D1 As Single
        Dim D2 As Single
        Dim D3 As Single
        Dim AA As Single
        Dim B1 As Single
        Dim B2 As Single
        Dim X As Single
        Dim n1 As Single
        Dim Epsilon As Single
        Dim E1 As Single
        Dim E2 As Single
        Dim Visc1 As Single
        Dim N2 As Single
        Dim t1 As Single
        Dim Depth As Single
        Dim I0 As Single

        'Initialise
        On Error GoTo err_Renamed
        ' An uninitialised depth sensor is put on the range labelled Direct before its values are
        ' read below.
        If ((Not DepthSensor.SensorInitialised)) Then DepthSensor.PresentRangeLabel = "Direct"


        ' Depth control returns the measurement unchanged, except in IC, which goes on to the
        ' models so they can zero the depth and the sensor's filtered zero.
        If Test.AcquisitionControlMethod = "Depth" And ContactMode <> "IC" Then
            Depth = DepthSensor.ValuePresent
        Else
            Select Case Setup.SoftwareApplication
                Case "MFT"
                    Select Case Test.CantileverType
                        Case "Rectangular"
                            ' Second moment of area of the cantilever section: width times
                            ' thickness cubed over 12 for a rectangle, and PI times width to the
                            ' fourth over 64 for a circle. Example: width 1 and thickness 2 give
                            ' 8/12, about 0.667. Other types give 0, which sends the code to the
                            ' measured depth.
                            I0 = Test.CantileverWidth * Test.CantileverThickness ^ 3 / 12
                        Case "Circular"
                            I0 = (PI * Test.CantileverWidth ^ 4) / 64
                        Case Else
                            I0 = 0
                    End Select
                    If (Test.SpecimenElasticModulus <> 0) And (I0 <> 0) Then
                        ' End-loaded beam deflection F L^3 / (3 E I), evaluated left to right as
                        ' (F / E) * L^3 / (3 * I0). Example: force 1, modulus 1, length 1 and I0
                        ' 0.667 give 0.5.
                        Depth = ForceValue / Test.SpecimenElasticModulus * Test.CantileverLength ^ 3 / (3 * I0)
                        ' In IC the computed deflection is discarded; depth becomes 0 and the
                        ' depth sensor's filtered zero is cleared.
                        If ContactMode = "IC" Then 'Initial Contact
                            Depth = 0
                            DepthSensor.VoltsFilteredZero = 0
                        Else
                        End If
                    Else
                        Depth = DepthSensor.ValuePresent
                    End If
                ' The indentation applications choose a model by tip type, and each tip branch
                ' then splits on the test phase.
                Case "UMIS", "IBIS", "MFR"
                    Select Case Test.IndenterType
                        'Spherical tip
                        Case "Sphere"
                            ' Here n1 is the composite modulus. If it, the tip angle or the force
                            ' is zero, the model is skipped and the measured depth is returned.
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus n1
                            If (n1 <> 0) And (Test.IndenterAngle <> 0) And (ForceValue <> 0) Then

                                ' K3 is the force at which the elastic and plastic laws meet, and
                                ' CalculateForce tests its elastic force against the same K3. K2
                                ' is the elastic depth at that force and is the base that the
                                ' plastic contact depth scales from.
                                K3 = ((Test.Indenter_Eta) / (n1)) ^ 2 * Test.IndenterAngle ^ 2 * (Test.SpecimenHardness * PI) ^ 3 'constant of proportionality for Kato's depth equation
                                K2 = Sqrt(K3 / (PI * Test.SpecimenHardness)) 'contact depth elastic
                                'work out phase of test or measurement
                                Select Case ContactMode
                                    Case "Loading", "Maximum", "Max Hold", "Load Dwell", "Partial Hold", "Partial Max"
                                        ' Forces above 0.001 and below K3 use the elastic law.
                                        ' Forces at or above K3, and positive forces of 0.001 or
                                        ' less, take the plastic path. A negative force fails both
                                        ' tests and leaves Depth at 0.
                                        If ForceValue < K3 And ForceValue > 0.001 Then
                                            ' Elastic depth (eta / n1)^(2/3) * F^(2/3) /
                                            ' angle^(1/3). Example: eta / n1 = 1, F = 8 and angle
                                            ' 8 give 4 / 2 = 2.
                                            Depth = ((Test.Indenter_Eta) / (n1)) ^ (2 / 3) * ForceValue ^ (2 / 3) / (Test.IndenterAngle ^ (1 / 3)) 'Kato's depth equation
                                        Else
                                            If ForceValue > 0 Then
                                                ' The plastic contact depth grows from K2 at F = K3
                                                ' by the power 1 / (2 + strain index). With an index
                                                ' of 0 it scales as the square root of F / K3.
                                                K1 = K2 * (ForceValue / K3) ^ (1 / (2 + Test.SpecimenStrainIndex)) 'contact depth based on strain hardening reverse yield index
                                                fldTemp = (Test.Indenter_Eta) * (1 / n1) * (ForceValue) / K1
                                                fldTemp2 = (K1 ^ 2) / (2 * Test.IndenterAngle)
                                                ' Depth is the plastic term K1^2 / (2 * angle) plus
                                                ' half the elastic term eta * F / (n1 * K1).
                                                ' Example: K1 2, angle 1, eta / n1 1 and F 4 give 2
                                                ' + 1 = 3.
                                                Depth = (2 * fldTemp2 + fldTemp) / 2
                                            End If
                                        End If

                                        ' Creep is added only in the Max Hold phase, and only when
                                        ' the test has a hold time at maximum. Each call adds the
                                        ' creep for the whole elapsed hold rather than an
                                        ' increment, and stores it in State.AnalysisCreepDepth so
                                        ' that unloading can add it back.
                                        If Test.AcquisitionHoldAtMaximum > 0 And ContactMode = "Max Hold" Then
                                            Epsilon = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType) 'convert spherical tip into equivalent cone angle
                                            E1 = CompositeModulus(Test.CreepE1, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus E1
                                            E2 = CompositeModulus(Test.CreepE2, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus E2
                                            Visc1 = Test.CreepViscosity1
                                            N2 = Test.CreepViscosity2

                                            ' The first Max Hold call stamps the start of the
                                            ' hold, and later calls measure t1 from it while it
                                            ' stays nonzero. Nothing in this module sets it back
                                            ' to 0.
                                            If State.AnalysisCreepTime = 0 Then State.AnalysisCreepTime = StopWatch("Read") 'record time at maximum load
                                            t1 = StopWatch("Read") - State.AnalysisCreepTime

                                            ' At t1 = 0 all three forms give 0. Voigt-3 levels off
                                            ' at (0.75 F / Sqrt(angle) / E2)^(2/3) as the
                                            ' exponential decays, Voigt-4 adds a term growing with
                                            ' t1 / N2, and Maxwell grows with t1 / Visc1
                                            ' throughout. Any other model name leaves D3 at 0.
                                            If Test.CreepModel = "Voigt-3" Then D3 = ((0.75 * ForceValue / Sqrt(Test.IndenterAngle)) * (1 / E2 * (1 - Exp(-t1 * E2 / Visc1)))) ^ (2 / 3) 'correction depth delta h
                                            If Test.CreepModel = "Voigt-4" Then D3 = ((0.75 * ForceValue / Sqrt(Test.IndenterAngle)) * (1 / E2 * (1 - Exp(-t1 * E2 / Visc1)) + (1 / N2) * t1)) ^ (2 / 3) 'correction depth delta h
                                            If Test.CreepModel = "Maxwell" Then D3 = ((0.75 * ForceValue / Sqrt(Test.IndenterAngle)) * (t1 / Visc1)) ^ (2 / 3) 'correction depth delta h

                                            Depth = Depth + D3
                                            State.AnalysisCreepDepth = D3 'total creep depth

                                        End If

                                        A = 2 * fldTemp2 - Depth

                                    ' Unloading starts from the recorded maximum depth and force,
                                    ' not from the present measurement or from any loading result.
                                    Case "Unloading", "Unload Dwell", "Unload Hold", "Partial Unload"
                                        Depth = DepthSensor.ValueMaximum
                                        ' Contact area from the maximum force. K1 is the contact
                                        ' depth for that area, B1 the elastic recovery (Depth -
                                        ' K1) / Beta, and K1 then becomes Depth - B1.
                                        K2 = ForceSensor.ValueMaximum / Test.SpecimenHardness 'contact area
                                        K1 = K2 / (2 * PI * Test.IndenterAngle)
                                        B1 = (Depth - K1) / Test.Indenter_Beta
                                        K1 = Depth - B1
                                        D1 = ForceSensor.ValueMaximum
                                        D2 = ForceValue
                                        AA = 1.5
                                        ' Algebraically n1 = Depth - (1.5 / eta) * B1, the depth
                                        ' the unload curve ends at, clamped below at 0. Example:
                                        ' Depth 100, B1 40 and eta 1.5 give 60.
                                        n1 = Depth * (1 - AA / Test.Indenter_Eta) + AA / Test.Indenter_Eta * K1 'hiKato plastic depth

                                        If n1 < 0 Then n1 = 0
                                        If D1 = 0 Or D2 = 0 Then
                                            B2 = 0
                                            X = 0
                                        Else
                                            B2 = Depth - n1
                                            ' This equals n1 + (Depth - n1) * (F / Fmax)^(2/3), so
                                            ' Fmax returns Depth and lower forces approach n1.
                                            ' Example: Depth 100, n1 60 and F / Fmax 0.125 give 60
                                            ' + 40 * 0.25 = 70. A zero force or zero maximum sets
                                            ' X to 0, not n1.
                                            X = ((D2 / D1) ^ (2 / 3) * (n1 * ((D1 / D2) ^ (2 / 3) - 1) + Depth))
                                        End If

                                        ' The stored creep depth is added to every unloading
                                        ' value. It holds whatever the last Max Hold call left
                                        ' there.
                                        X = State.AnalysisCreepDepth + X
                                        Depth = X
                                    Case "IC"
                                        ' IC clears the sensor's filtered zero and returns that
                                        ' cleared value, which is 0.
                                        DepthSensor.VoltsFilteredZero = 0
                                        Depth = DepthSensor.VoltsFilteredZero
                                    Case "WD"
                                        ' WD adds a random fraction of the present depth. Rnd lies
                                        ' in [0, 1), so the result is up to about 1.1 percent
                                        ' above the measurement.
                                        Depth = DepthSensor.ValuePresent + DepthSensor.ValuePresent * (Rnd() / 90)
                                    Case "Approach"
                                        ' Approach returns the measurement plus 1, in the depth's
                                        ' own units.
                                        Depth = DepthSensor.ValuePresent + 1
                                    Case Else
                                        Depth = DepthSensor.ValuePresent
                                End Select
                            Else
                                Depth = DepthSensor.ValuePresent
                            End If
                            'Berkovich, Vickers, Knoop, Cube, Cube45 wedge, Cone tip
                        Case "Berkovich", "Vickers", "Knoop", "Cube", "Cone", "Cube45"
                            ' n1 starts as the composite modulus, and the loading branch replaces
                            ' it with the plastic depth. Only one phase runs per call, so the
                            ' unloading guard still reads the modulus.
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'composite modulus n1
                            ' The geometry factor is written back into Test on each call, and
                            ' CalculateForce's pyramidal branches read it from there.
                            Test.IndenterGeometryFactor = IndenterFactor(Test.IndenterType) 'indenter tip geometry factor
                            'work out phase of test or measurement
                            Select Case ContactMode
                                Case "Loading", "Maximum", "Max Hold", "Load Dwell", "Partial Hold", "Partial Max"
                                    If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 And ForceValue > 0 Then
                                        K2 = ForceValue / Test.SpecimenHardness 'contact area projected
                                        ' Contact depth from the projected area, area = factor *
                                        ' tan(angle)^2 * depth^2, with the angle turned from
                                        ' degrees to radians by 2 * PI / 360.
                                        K1 = Sqrt(K2 / (IndenterFactor(Test.IndenterType) * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2)) 'contact depth
                                        ' B1 grows as Sqrt(F), and so does K1, so the loading
                                        ' depth is Sqrt(F) times a constant; CalculateForce
                                        ' inverts this by squaring. Example: F 4, eta 1, H * PI 1
                                        ' and n1 1 give B1 1.
                                        B1 = Sqrt(ForceValue) * (Test.Indenter_Eta * Sqrt(Test.SpecimenHardness * PI) / (2 * n1)) 'correction depth delta h
                                        Depth = K1 + B1 'combined contact depth
                                        K3 = Test.Indenter_Eta * ForceValue / B1 * Test.Indenter_Beta 'maximum slope sg
                                        ' Beta cancels between K3 and this line, leaving B2 = 2 *
                                        ' B1 / eta, so n1 becomes Depth - 2 * B1 / eta. Example:
                                        ' B1 1 and eta 1 give B2 2.
                                        B2 = 2 * ForceValue / (K3 / Test.Indenter_Beta) 'plastic zone depth ap; remove Beta from k3 above before using this relation
                                        n1 = Depth - B2 'hiBrink plastic depth

                                        If Test.AcquisitionHoldAtMaximum > 0 And ContactMode = "Max Hold" Then
                                            ' The timing matches the sphere branch. D3 here is a
                                            ' square root and uses the equivalent cone angle,
                                            ' converted from degrees as above.
                                            Epsilon = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType) 'convert angle to equivalent cone angle
                                            E1 = CompositeModulus(Test.CreepE1, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus E1
                                            ' E2 is built from half of CreepE2 here, whereas the
                                            ' sphere branch passes CreepE2 whole.
                                            E2 = CompositeModulus(Test.CreepE2 / 2, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus E2
                                            Visc1 = Test.CreepViscosity1 'Pa s; Shell: 1 segment
                                            N2 = Test.CreepViscosity2 '1/Pa s; Springs: 1 or 2 segments

                                            If State.AnalysisCreepTime = 0 Then State.AnalysisCreepTime = StopWatch("Read") 'record time at maximum load
                                            t1 = StopWatch("Read") - State.AnalysisCreepTime

                                            ' D3 = Sqrt(PI / 2 * F / tan(cone angle) * compliance
                                            ' term), with the same time terms as the sphere forms.
                                            ' Voigt creep is 0 at t1 = 0, and an unlisted model
                                            ' leaves D3 at 0.
                                            If Test.CreepModel = "Voigt-3" Then D3 = Sqrt(PI / 2 * ForceValue / (Tan(2 * PI * Epsilon / 360)) * (1 / E2 * (1 - Exp(-t1 * E2 / Visc1)))) 'correction depth delta h
                                            If Test.CreepModel = "Voigt-4" Then D3 = Sqrt(PI / 2 * ForceValue / (Tan(2 * PI * Epsilon / 360)) * (1 / E2 * (1 - Exp(-t1 * E2 / Visc1)) + (1 / N2) * t1)) 'correction depth delta h
                                            If Test.CreepModel = "Maxwell" Then D3 = Sqrt(PI / 2 * ForceValue / (Tan(2 * PI * Epsilon / 360)) * (t1 / Visc1))

                                            Depth = Depth + D3
                                            State.AnalysisCreepDepth = D3 'total creep depth

                                        End If

                                    Else
                                        ' Zero force gives 0 depth. A negative force, or a zero
                                        ' hardness, Beta or modulus with positive force, returns
                                        ' the measured depth.
                                        If ForceValue = 0 Then
                                            Depth = 0
                                        Else
                                            Depth = DepthSensor.ValuePresent
                                        End If

                                    End If
                                Case "Unloading", "Unload Dwell", "Unload Hold", "Partial Unload"
                                    If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then

                                        ' As with the sphere, unloading is built from the recorded
                                        ' maximum depth and force alone.
                                        Depth = DepthSensor.ValueMaximum
                                        K2 = ForceSensor.ValueMaximum / Test.SpecimenHardness 'contact area projected
                                        K1 = Sqrt(K2 / (IndenterFactor(Test.IndenterType) * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2)) 'contact depth
                                        B1 = (Depth - K1) / Test.Indenter_Beta
                                        K1 = Depth - B1
                                        D1 = ForceSensor.ValueMaximum
                                        D2 = ForceValue
                                        AA = 2
                                        ' With AA 2 this is Depth - 2 * B1 / eta, the same form as
                                        ' the loading plastic depth but built on the recovery B1,
                                        ' and clamped below at 0.
                                        n1 = Depth * (1 - AA / Test.Indenter_Eta) + AA / Test.Indenter_Eta * K1 'hiKato plastic depth

                                        If n1 < 0 Then n1 = 0

                                        If D1 = 0 Or D2 = 0 Then
                                            B2 = 0
                                            X = 0
                                        Else
                                            B2 = Depth - n1
                                            If Test.Indenter_n <> 0 Then
                                                ' Unload curve n1 + (Depth - n1) * (F / Fmax)^(n /
                                                ' (n + 1)). An Indenter_n of 0 uses exponent 1/2, as
                                                ' n = 1 does. Example: Depth 100, n1 50, F / Fmax
                                                ' 0.25 and exponent 1/2 give 75. Before clamping and
                                                ' creep, CalculateForce's pyramidal unload is the
                                                ' inverse of the square-root case.
                                                X = (Depth - n1) * (D2 / D1) ^ (Test.Indenter_n / (Test.Indenter_n + 1)) + n1
                                            Else
                                                X = (Depth - n1) * (D2 / D1) ^ (1 / 2) + n1
                                            End If
                                        End If

                                        X = X + State.AnalysisCreepDepth
                                        Depth = X
                                    Else
                                        Depth = DepthSensor.ValuePresent
                                    End If

                                Case "IC"
                                    DepthSensor.VoltsFilteredZero = 0
                                    Depth = DepthSensor.VoltsFilteredZero
                                Case "WD"
                                    Depth = DepthSensor.ValuePresent + DepthSensor.ValuePresent * (Rnd() / 90)
                                Case "Approach"
                                    Depth = DepthSensor.ValuePresent + 1
                                Case Else
                                    Depth = DepthSensor.ValuePresent
                            End Select
                            'Power law tip
                        Case "Power"

                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'composite modulus n1
                            Test.IndenterGeometryFactor = IndenterFactor(Test.IndenterType) 'indenter tip geometry factor
                            'work out phase of test or measurement
                            Select Case ContactMode
                                Case "Loading", "Maximum", "Max Hold", "Load Dwell", "Partial Hold", "Partial Max"
                                    ' The Power loading path repeats the pyramidal one step for
                                    ' step, so the geometry factor returned for Power sets its
                                    ' contact depth.
                                    If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 And ForceValue > 0 Then
                                        K2 = ForceValue / Test.SpecimenHardness 'contact area projected
                                        K1 = Sqrt(K2 / (IndenterFactor(Test.IndenterType) * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2)) 'contact depth
                                        B1 = Sqrt(ForceValue) * (Test.Indenter_Eta * Sqrt(Test.SpecimenHardness * PI) / (2 * n1)) 'correction depth delta h
                                        Depth = K1 + B1 'combined contact depth
                                        K3 = Test.Indenter_Eta * ForceValue / B1 * Test.Indenter_Beta 'maximum slope sg
                                        B2 = 2 * ForceValue / (K3 / Test.Indenter_Beta) 'plastic zone depth ap; remove Beta from k3 above before using this relation
                                        n1 = Depth - B2 'hiBrink plastic depth

                                        If Test.AcquisitionHoldAtMaximum > 0 And ContactMode = "Max Hold" Then
                                            Epsilon = EquivalentConeAngle(Test.IndenterAngle, Test.IndenterType) 'convert angle to equivalent cone angle
                                            E1 = CompositeModulus(Test.CreepE1, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus E1
                                            E2 = CompositeModulus(Test.CreepE2 / 2, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus E2
                                            Visc1 = Test.CreepViscosity1 'Pa s; Shell: 1 segment
                                            N2 = Test.CreepViscosity2 '1/Pa s; Springs: 1 or 2 segments

                                            If State.AnalysisCreepTime = 0 Then State.AnalysisCreepTime = StopWatch("Read") 'record time at maximum load
                                            t1 = StopWatch("Read") - State.AnalysisCreepTime

                                            If Test.CreepModel = "Voigt-3" Then D3 = Sqrt(PI / 2 * ForceValue / (Tan(2 * PI * Epsilon / 360)) * (1 / E2 * (1 - Exp(-t1 * E2 / Visc1)))) 'correction depth delta h
                                            If Test.CreepModel = "Voigt-4" Then D3 = Sqrt(PI / 2 * ForceValue / (Tan(2 * PI * Epsilon / 360)) * (1 / E2 * (1 - Exp(-t1 * E2 / Visc1)) + (1 / N2) * t1)) 'correction depth delta h
                                            If Test.CreepModel = "Maxwell" Then D3 = Sqrt(PI / 2 * ForceValue / (Tan(2 * PI * Epsilon / 360)) * (t1 / Visc1))

                                            Depth = Depth + D3
                                            State.AnalysisCreepDepth = D3 'total creep depth

                                        End If

                                    Else
                                        If ForceValue = 0 Then
                                            Depth = 0
                                        Else
                                            Depth = DepthSensor.ValuePresent
                                        End If

                                    End If
                                Case "Unloading", "Unload Dwell", "Unload Hold", "Partial Unload"
                                    ' The guard reads n1 as the composite modulus, as in the
                                    ' pyramidal branch.
                                    If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then

                                        Depth = DepthSensor.ValueMaximum
                                        K2 = ForceSensor.ValueMaximum / Test.SpecimenHardness 'contact area projected
                                        K1 = Sqrt(K2 / (IndenterFactor(Test.IndenterType) * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2)) 'contact depth
                                        B1 = (Depth - K1) / Test.Indenter_Beta
                                        K1 = Depth - B1
                                        If (Test.Indenter_n <> 0) Then
                                            ' With Indenter_n nonzero, AA = 1 + 1 / n and the
                                            ' exponent 1 / AA equals n / (n + 1). Both n1 lines
                                            ' give Depth - AA * B1 / eta, here without a clamp.
                                            ' Example: n 1 gives AA 2 and exponent 1/2. With
                                            ' Indenter_n 0, X stays 0 and only the creep depth is
                                            ' returned.
                                            AA = 1 + 1 / Test.Indenter_n
                                            B2 = AA / Test.Indenter_Eta * B1
                                            n1 = Depth - B2 'plastic depth
                                            n1 = Depth * (1 - AA / Test.Indenter_Eta) + AA / Test.Indenter_Eta * K1 'hiKato plastic depth
                                            X = (ForceValue / ForceSensor.ValueMaximum) ^ (1 / AA) * (Depth - n1) + n1 'conical relation
                                        End If

                                        X = X + State.AnalysisCreepDepth
                                        Depth = X
                                    Else
                                        Depth = DepthSensor.ValuePresent
                                    End If

                                Case "IC"
                                    DepthSensor.VoltsFilteredZero = 0
                                    Depth = DepthSensor.VoltsFilteredZero
                                Case "WD"
                                    Depth = DepthSensor.ValuePresent + DepthSensor.ValuePresent * (Rnd() / 90)
                                Case "Approach"
                                    Depth = DepthSensor.ValuePresent + 1
                                Case Else
                                    Depth = DepthSensor.ValuePresent
                            End Select
                            'Punch tip
                        Case "Punch"
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus n1
                            If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then
                                'work out phase of test or measurement
                                Select Case ContactMode
                                    Case "Loading", "Maximum", "Load Dwell", "Max Hold", "Partial Hold", "Partial Max"
                                        If (Test.IndenterAngle <> 0) And (n1 <> 0) And (ForceValue > 0) Then
                                            ' Flat punch: the stiffness 2 * IndenterAngle * n1 is
                                            ' constant, so depth is linear in force. Example: F
                                            ' 10, angle 1 and n1 5 give 1.
                                            K2 = ForceValue / (2 * (Test.IndenterAngle) * n1) 'contact area Af
                                            Depth = K2 'contact depth hs

                                        Else
                                            If ForceValue = 0 Then
                                                Depth = 0
                                            Else
                                                Depth = DepthSensor.ValuePresent
                                            End If
                                        End If
                                    Case "Unloading", "Unload Dwell", "Unload Hold", "Partial Unload"
                                        If (Test.SpecimenHardness <> 0) And (Test.Indenter_Beta <> 0) And (n1 <> 0) Then
                                            K2 = DepthSensor.ValueMaximum
                                            B1 = ForceValue / (2 * Test.IndenterAngle * n1)
                                            K1 = K2 - (ForceSensor.ValueMaximum / (2 * Test.IndenterAngle * n1)) 'contact depth
                                            ' Unloading retraces the loading slope from the
                                            ' recorded maximum, so Depth = ValueMaximum - (Fmax -
                                            ' F) / stiffness. Example: maximum depth 3, Fmax 10,
                                            ' stiffness 10 and F 5 give 2.5. Zero force leaves
                                            ' ValueMaximum - Fmax / stiffness.
                                            Depth = K1 + B1 'combined contact depth
                                        Else
                                            Depth = DepthSensor.ValuePresent
                                        End If
                                    Case "IC"
                                        ' This IC returns 0 directly after clearing the filtered
                                        ' zero.
                                        DepthSensor.VoltsFilteredZero = 0
                                        Depth = 0
                                    Case "WD"
                                        Depth = DepthSensor.ValuePresent + DepthSensor.ValuePresent * (Rnd() / 90)
                                    Case "Approach"
                                        Depth = DepthSensor.ValuePresent + 1
                                    Case Else
                                        Depth = DepthSensor.ValuePresent
                                End Select
                            Else
                                Depth = DepthSensor.ValuePresent
                            End If

                            'Pressure plate
                        Case "Pressure"
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus n1
                            If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then
                                'work out phase of test or measurement
                                Select Case ContactMode
                                    Case "Loading", "Maximum", "Load Dwell", "Max Hold", "Partial Hold", "Partial Max"
                                        If (Test.IndenterAngle <> 0) And (n1 <> 0) And (ForceValue > 0) Then
                                            ' Pressure plate depth is F * 2 * IndenterAngle / n1,
                                            ' which multiplies by the angle where the punch
                                            ' divides by it. Example: F 10, angle 1 and n1 5 give
                                            ' 4.
                                            K2 = ForceValue * 2 * Test.IndenterAngle / n1 'contact area Af
                                            Depth = K2 'contact depth hs
                                        Else
                                            If ForceValue = 0 Then
                                                Depth = 0
                                            Else
                                                Depth = DepthSensor.ValuePresent
                                            End If
                                        End If

                                    Case "Unloading", "Unload Dwell", "Unload Hold", "Partial Unload"
                                        If (Test.SpecimenHardness <> 0) And (Test.Indenter_Beta <> 0) And (n1 <> 0) Then
                                            K2 = DepthSensor.ValueMaximum
                                            ' Unloading uses the loading formula, so depth returns
                                            ' along the loading line to 0 at zero force.
                                            B2 = ForceValue * 2 * Test.IndenterAngle / n1
                                            Depth = B2
                                        Else
                                            Depth = DepthSensor.ValuePresent
                                        End If
                                    Case "IC"
                                        DepthSensor.VoltsFilteredZero = 0
                                        Depth = 0
                                    Case "WD"
                                        Depth = DepthSensor.ValuePresent + DepthSensor.ValuePresent * (Rnd() / 90)
                                    Case "Approach"
                                        Depth = DepthSensor.ValuePresent + 1
                                    Case Else
                                        Depth = DepthSensor.ValuePresent
                                End Select
                            Else
                                Depth = DepthSensor.ValuePresent
                            End If

                        ' This uses the same beam relation as the MFT path; only IC is forced to
                        ' 0, and a zero modulus or zero I0 gives the measured depth.
                        Case "Cantilever"
                            Select Case Test.CantileverType
                                Case "Rectangular"
                                    I0 = Test.CantileverWidth * Test.CantileverThickness ^ 3 / 12
                                Case "Circular"
                                    I0 = (PI * Test.CantileverWidth ^ 4) / 64
                                Case Else
                                    I0 = 0
                            End Select
                            If Test.SpecimenElasticModulus <> 0 And I0 <> 0 Then
                                X = ForceValue / Test.SpecimenElasticModulus * Test.CantileverLength ^ 3 / (3 * I0)
                                If ContactMode = "IC" Then
                                    DepthSensor.VoltsFilteredZero = 0
                                    Depth = 0
                                Else
                                    Depth = X
                                End If
                            Else
                                Depth = DepthSensor.ValuePresent
                            End If
                        Case "Plate"
                            Depth = DepthSensor.ValuePresent
                        Case "Spring"
                            ' Spring depth is force divided by ProbeGaugeFactorReal in every
                            ' phase, IC included.
                            Depth = ForceValue / Test.ProbeGaugeFactorReal
                        Case "Other"
                            If Test.SpecimenElasticModulus <> 0 Then
                                ' Depth is F / (E * gauge factor). Example: F 6, E 2 and gauge 3
                                ' give 1. A zero modulus gives 0 rather than the measured depth.
                                X = ForceValue / (Test.SpecimenElasticModulus * Test.ProbeGaugeFactorReal)
                                If ContactMode = "IC" Then
                                    DepthSensor.VoltsFilteredZero = 0
                                    Depth = 0
                                Else
                                    Depth = X
                                End If
                            Else
                                Depth = 0
                            End If
                        Case "ForceCal"
                            ' Calibration tip types return the force value unchanged as the depth.
                            Depth = ForceValue
                        Case "DepthCal", "LISA"
                            Depth = ForceValue
                        Case Else
                            Depth = DepthSensor.ValuePresent
                    End Select
                ' Other applications leave Depth at 0.
                Case Else
            End Select
        End If

        ' Both the normal path and any Resume Next from the handler below end here.
        CalculateDepth = Depth
        Exit Function

err_Renamed:
        Resume Next

    End Function
    ''' <summary>
    ''' Returns the force at DepthValue in phase ContactMode, mostly by inverting CalculateDepth's
    ''' models. Force control returns the measured force in every phase, IC included. There is no
    ''' error handler, so a runtime error reaches the caller. In most tip branches an unmatched
    ''' phase gives 0 rather than the measured force.
    ''' </summary>
    Public Function CalculateForce(ByRef ContactMode As String, ByRef DepthValue As Single) As Single

        Dim CalcResult As Single
        Dim PlasticArea1 As Single
        Dim K1 As Single
        Dim K2 As Single
        Dim K3 As Single
        Dim D As Single
        Dim B As Single
        Dim B1 As Single
        Dim p1 As Single
        Dim p2 As Single
        Dim P As Single
        Dim Z As Single
        Dim AA As Single
        Dim BB As Single
        Dim FpnA As Single
        Dim Cpmax As Single
        Dim A1 As Single
        Dim D4 As Single
        Dim n1 As Single
        Dim I0 As Single

        ' An uninitialised force sensor is put on the range labelled Direct before its values are
        ' read.
        If ((Not ForceSensor.SensorInitialised)) Then ForceSensor.PresentRangeLabel = "Direct"

        If Test.AcquisitionControlMethod = "Force" Then
            CalcResult = ForceSensor.ValuePresent
        Else : Select Case Setup.SoftwareApplication
                Case "MFT"
                    Select Case Test.CantileverType
                        Case "Rectangular"
                            I0 = (Test.CantileverWidth * Test.CantileverThickness ^ 3) / 12
                        Case "Circular"
                            I0 = (PI * Test.CantileverWidth ^ 4) / 64
                        Case Else
                            I0 = 0
                    End Select
                    If (Test.SpecimenElasticModulus <> 0) And (Test.CantileverLength <> 0) Then
                        ' Inverse of the beam deflection: F = d * E / L^3 * 3 * I0. Example: depth
                        ' 0.5, modulus 1, length 1 and I0 0.667 give 1. Only the modulus and
                        ' length are tested, so an unknown section with I0 0 gives force 0.
                        CalcResult = DepthValue * Test.SpecimenElasticModulus / Test.CantileverLength ^ 3 * (3 * I0)
                    Else
                        CalcResult = ForceSensor.ValuePresent
                    End If
                Case "UMIS", "IBIS", "MFR"

                    Select Case Test.IndenterType
                        'Spherical tip
                        Case "Sphere"
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus n1
                            ' K3 and K2 repeat CalculateDepth's sphere constants, so the switch
                            ' between the elastic and plastic laws falls at the same force in both
                            ' directions.
                            K3 = ((Test.Indenter_Eta) / (n1)) ^ 2 * Test.IndenterAngle ^ 2 * (Test.SpecimenHardness * PI) ^ 3 'constant of proportionality for Kato's depth equation
                            K2 = Sqrt(K3 / (PI * Test.SpecimenHardness)) 'contact depth elastic
                            D4 = DepthValue
                            FpnA = Test.IndenterAngle
                            ' A1 is the elastic force (n1 / eta) * Sqrt(angle) * D4^1.5, the
                            ' inverse of the elastic depth law. Example: n1 / eta 1, angle 4 and
                            ' depth 4 give 16.
                            A1 = Sqrt(D4 ^ 3 * FpnA * (n1 / Test.Indenter_Eta) ^ 2)
                            Select Case ContactMode
                                Case "Loading", "Maximum", "Max Hold", "Load Dwell", "Partial Hold", "Partial Max"
                                    If A1 < K3 Then
                                        CalcResult = A1
                                    Else
                                        ' Plastic loading: p1 = PI * angle * H / 2 and p2 = 3 *
                                        ' Sqrt(PI * H) / (8 * E), so D = -2 * p1 * p2 and B = -p1
                                        ' * p2^2, and the result is (Sqrt(4 * p1 * (D4 - B)) +
                                        ' D)^2. p2 uses the specimen modulus itself, not n1.
                                        Cpmax = 1 / (2 * PI * Test.IndenterAngle * Test.SpecimenHardness)
                                        p2 = 3 * Sqrt(PI * Test.SpecimenHardness) / (8 * Test.SpecimenElasticModulus) 'C1
                                        P = 0
                                        p1 = 1 / (4 * Cpmax) 'C2
                                        D = -4 * p1 * p2 / 2 'b1
                                        B = -D ^ 2 / (4 * p1) 'C3
                                        CalcResult = (Sqrt(4 * p1 * (D4 - B)) + D) ^ 2
                                    End If
                                ' Only Unloading and Partial Unload are modelled for the sphere.
                                ' Unload Dwell, Unload Hold and every other unlisted phase give 0.
                                Case "Unloading", "Partial Unload"
                                    If A1 < K3 Then
                                        CalcResult = (A1)
                                    Else
                                        PlasticArea1 = K2 * (ForceSensor.ValueMaximum / K3) ^ (1 / (2 + Test.SpecimenStrainIndex))
                                        B1 = PlasticArea1 ^ 2 / (2 * Test.IndenterAngle)
                                        D4 = DepthSensor.ValueMaximum
                                        ' PlasticArea1 and B1 repeat the depth branch's plastic
                                        ' contact depth and its square term at the maximum force.
                                        ' The curve reaches Fmax at the maximum depth and 0 at K1
                                        ' = 2 * B1 - Dmax. Example: Dmax 100 and B1 80 give K1 60
                                        ' and BB 40, and depth 70 gives AA 10 and 0.25^1.5 * Fmax
                                        ' = 0.125 * Fmax.
                                        K1 = 2 * B1 - D4
                                        BB = (D4 - B1) * 2
                                        D4 = DepthValue
                                        AA = D4 - K1
                                        If AA > 0 Then
                                            CalcResult = ForceSensor.ValueMaximum * AA ^ 1.5 / BB ^ 1.5
                                        Else
                                            CalcResult = 0
                                        End If
                                    End If
                                Case "IC"
                                    ' Only this sphere branch clears the force sensor's filtered
                                    ' zero in IC.
                                    ForceSensor.VoltsFilteredZero = 0
                                    CalcResult = 0
                                Case Else
                                    CalcResult = 0
                            End Select
                            'Berkovich, Vickers, Knoop, Cube, Cube45 wedge, Cone tip
                        Case "Berkovich", "Vickers", "Knoop", "Cube", "Cone", "Cube45"
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'composite modulus n1
                            Test.IndenterGeometryFactor = IndenterFactor(Test.IndenterType) 'indenter tip geometry factor
                            D4 = DepthValue
                            Select Case ContactMode
                                Case "Loading", "Maximum", "Load Dwell", "Max Hold", "Partial Hold", "Partial Max"
                                    If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then
                                        ' Inverts the pyramidal loading depth Sqrt(F) * (c1 + c2),
                                        ' where c1 = 1 / Sqrt(factor * tan^2 * H) and c2 = eta *
                                        ' Sqrt(H * PI) / (2 * n1). Force is therefore (D4 / (c1 +
                                        ' c2))^2. Example: c1 + c2 = 2 and depth 4 give 4. Creep
                                        ' depth added in Max Hold is not taken off.
                                        CalcResult = (D4 / (1 / (Sqrt(Test.IndenterGeometryFactor * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2 * Test.SpecimenHardness)) + Test.Indenter_Eta * Sqrt(Test.SpecimenHardness * PI) / (2 * n1))) ^ 2
                                    Else
                                        CalcResult = ForceSensor.ValuePresent
                                    End If
                                Case "Unloading", "Partial Unload"
                                    ' Unload Dwell and Unload Hold are not listed, so here they
                                    ' fall to Case Else and give 0.
                                    D4 = DepthSensor.ValueMaximum
                                    B = Sqrt(ForceSensor.ValueMaximum / (Test.SpecimenHardness) / (IndenterFactor(Test.IndenterType) * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2))
                                    B1 = (D4 - B) / Test.Indenter_Beta
                                    B = D4 - B1
                                    K3 = Test.Indenter_Eta * ForceSensor.ValueMaximum / B1 * Test.Indenter_Beta
                                    K2 = B1 * 2 / Test.Indenter_Eta
                                    ' K2 = 2 * B1 / eta is the recoverable depth and K1 = Dmax -
                                    ' K2 the zero-force depth. Force is Fmax * ((D4 - K1) / K2)^2,
                                    ' and 0 at or below K1. Example: Dmax 100, K2 40 and depth 80
                                    ' give 0.25 * Fmax.
                                    K1 = D4 - K2
                                    D4 = DepthValue
                                    AA = D4 - K1
                                    If AA > 0 Then
                                        CalcResult = ForceSensor.ValueMaximum * AA ^ 2 / K2 ^ 2
                                    Else
                                        CalcResult = 0
                                    End If
                                Case "IC"
                                    ' IC gives 0 whichever value Test.Analysis_hiEnable has.
                                    If Test.Analysis_hiEnable Then
                                        CalcResult = 0
                                    Else
                                        CalcResult = 0
                                    End If
                                Case "WD"
                                    CalcResult = 0
                                Case Else
                                    CalcResult = 0
                            End Select
                            'Power law tip
                        Case "Power"
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'composite modulus n1
                            Test.IndenterGeometryFactor = IndenterFactor(Test.IndenterType) 'indenter tip geometry factor
                            D4 = DepthValue
                            Select Case ContactMode
                                Case "Loading", "Maximum", "Load Dwell", "Max Hold", "Partial Hold", "Partial Max"
                                    If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then
                                        CalcResult = (D4 / (1 / (Sqrt(Test.IndenterGeometryFactor * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2 * Test.SpecimenHardness)) + Test.Indenter_Eta * Sqrt(Test.SpecimenHardness * PI) / (2 * n1))) ^ 2
                                    Else
                                        CalcResult = ForceSensor.ValuePresent
                                    End If
                                Case "Unloading", "Partial Unload"
                                    D4 = DepthSensor.ValueMaximum
                                    If Test.Indenter_n <> 0 Then
                                        ' A zero Indenter_B is replaced with 1 / tan(angle in
                                        ' degrees) and stored in Test, so later calls reuse it. B
                                        ' is then the contact depth Indenter_B * (Fmax / (PI *
                                        ' H))^(n / 2).
                                        If Test.Indenter_B = 0 And Test.IndenterAngle <> 0 Then Test.Indenter_B = 1 / Tan((PI / 180) * Test.IndenterAngle) 'assume angle based
                                        B = Test.Indenter_B * (ForceSensor.ValueMaximum / (PI * Test.SpecimenHardness)) ^ (Test.Indenter_n / 2) 'based on using B and n for a particular material
                                    Else
                                        ' An Indenter_n of 0 uses the pyramidal contact depth,
                                        ' with the geometry factor stored in Test above.
                                        B = Sqrt(ForceSensor.ValueMaximum / (Test.IndenterGeometryFactor * Tan(Test.IndenterAngle * 2 * PI / 360) ^ 2 * Test.SpecimenHardness))
                                    End If
                                    B1 = (D4 - B) / Test.Indenter_Beta
                                    K3 = Test.Indenter_Eta * ForceSensor.ValueMaximum / B1 * Test.Indenter_Beta
                                    K2 = B1 * 2 / Test.Indenter_Eta
                                    ' From here the steps match the pyramidal unload: K1 is the
                                    ' zero-force depth, and force rises with the square of D4 - K1
                                    ' whichever way the Indenter_n test below goes.
                                    K1 = D4 - K2
                                    D4 = DepthValue
                                    AA = D4 - K1
                                    If AA > 0 Then
                                        If Test.Indenter_n <> 0 And Test.IndenterType = "Power" Then
                                            CalcResult = ForceSensor.ValueMaximum * AA ^ 2 / K2 ^ 2
                                        Else
                                            CalcResult = ForceSensor.ValueMaximum * AA ^ 2 / K2 ^ 2
                                        End If
                                    Else
                                        CalcResult = 0
                                    End If
                                Case "IC"
                                    If Test.Analysis_hiEnable Then
                                        CalcResult = 0
                                    Else
                                        CalcResult = 0
                                    End If
                                Case "WD"
                                    CalcResult = 0
                                Case Else
                                    CalcResult = 0
                            End Select
                            'Flate circular punch tip
                        Case "Punch"
                            n1 = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) 'calculate composite modulus n1
                            D4 = DepthValue
                            If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then
                                Select Case ContactMode
                                    Case "Loading", "Maximum", "Load Dwell", "Max Hold", "Partial Hold", "Partial Max"
                                        If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 And DepthValue > 0 Then
                                            ' Force is depth times the constant punch stiffness 2
                                            ' * IndenterAngle * n1. Zero depth gives 0, and
                                            ' negative depth gives the measured force.
                                            Z = D4 * (2 * Test.IndenterAngle * n1)
                                            CalcResult = Z
                                        ElseIf D4 = 0 Then
                                            CalcResult = 0
                                        Else
                                            CalcResult = ForceSensor.ValuePresent
                                        End If
                                    Case "Unloading", "Unload Dwell", "Unload Hold", "Partial Unload"
                                        If Test.SpecimenHardness <> 0 And Test.Indenter_Beta <> 0 And n1 <> 0 Then
                                            ' p1 is the depth where the unload line reaches zero
                                            ' force, Dmax - Fmax / stiffness. Force is (D4 - p1) *
                                            ' stiffness and turns negative below p1. Example: Dmax
                                            ' 3, Fmax 10 and stiffness 10 give p1 2, and depth 2.5
                                            ' gives 5, the reverse of the depth punch unload.
                                            p1 = DepthSensor.ValueMaximum - ForceSensor.ValueMaximum / (2 * Test.IndenterAngle * n1)
                                            CalcResult = (D4 - p1) * (2 * Test.IndenterAngle * n1)
                                        Else
                                            CalcResult = ForceSensor.ValuePresent
                                        End If
                                    Case "IC"
                                        If Test.Analysis_hiEnable Then
                                            CalcResult = 0
                                        Else
                                            CalcResult = 0
                                        End If
                                    Case "WD"
                                        ' WD raises the measured force by up to about 1.1 percent,
                                        ' as the depth WD branches do.
                                        CalcResult = ForceSensor.ValuePresent + ForceSensor.ValuePresent * (Rnd() / 90)
                                    Case Else
                                        CalcResult = ForceSensor.ValuePresent
                                End Select
                            Else
                                CalcResult = ForceSensor.ValuePresent
                            End If
                        Case "Cantilever"
                            D4 = DepthValue
                            Select Case ContactMode
                                ' Cantilever force uses the beam relation in every listed loading
                                ' and unloading phase. IC and WD give 0, and phases not listed,
                                ' such as Approach, leave CalcResult at 0.
                                Case "Loading", "Maximum", "Load Dwell", "Max Hold", "Unloading", "Unload Dwell", "Unload Hold", "Partial Hold", "Partial Max", "Partial Unload"
                                    Select Case Test.CantileverType
                                        Case "Rectangular"
                                            I0 = (Test.CantileverWidth * Test.CantileverThickness ^ 3) / 12
                                        Case "Circular"
                                            I0 = (PI * Test.CantileverWidth ^ 4) / 64
                                        Case Else
                                            I0 = 0
                                    End Select
                                    If Test.SpecimenElasticModulus <> 0 And Test.CantileverLength <> 0 Then
                                        CalcResult = D4 * Test.SpecimenElasticModulus / Test.CantileverLength ^ 3 * (3 * I0)
                                    Else
                                        CalcResult = ForceSensor.ValuePresent
                                    End If
                                Case "IC", "WD"
                                    If Test.Analysis_hiEnable Then
                                        CalcResult = 0
                                    Else
                                        CalcResult = 0
                                    End If
                            End Select
                        ' Plate returns the measurement and the calibration types pass DepthValue
                        ' through. Spring and Other multiply by the gauge factor, inverting their
                        ' depth branches, and Other falls back to the measured force when the
                        ' gauge factor is 0.
                        Case "Plate"
                            CalcResult = ForceSensor.ValuePresent
                        Case "ForceCal"
                            CalcResult = DepthValue
                        Case "DepthCal", "LISA"
                            CalcResult = DepthValue
                        Case "Spring"
                            CalcResult = DepthValue * Test.ProbeGaugeFactorReal
                        Case "Other"
                            D4 = DepthValue
                            If Test.ProbeGaugeFactorReal <> 0 Then
                                CalcResult = Test.SpecimenElasticModulus * D4 * Test.ProbeGaugeFactorReal
                            Else
                                CalcResult = ForceSensor.ValuePresent
                            End If
                        ' Tip types not listed here, Pressure among them, give 0.
                        Case Else
                            CalcResult = 0
                    End Select
                ' Other applications return 0.
                Case Else
            End Select
        End If

        CalculateForce = CalcResult

    End Function

    ''' <summary>
    ''' Builds one period of a calibration scan in garrScanData. It generates the command signal for
    ''' the controlled channel and transforms it. Each coefficient is then multiplied by a tip
    ''' compliance, or in depth control a stiffness, taken from the present force and the specimen
    ''' moduli. The result is transformed back and used to fill the other channel.
    ''' </summary>
    Public Function CalculateScanData() As Boolean

        'Prepares waveform output to transducers of force and depth for a calibration cycle

        Dim CompoundCompliance As Single
        ' tempY, tempX and CompoundCompliance are scratch values whose roles differ between the
        ' two tip branches below.
        Dim tempY As Single
        Dim tempX As Single
        Dim normY As Single
        Dim normX As Single
        Dim sign As Single
        Dim tipPhase As Single
        Dim tipCompliance As Single
        Dim m4 As Single
        Dim coherence As Single
        Dim currentWave As Single
        Dim currentWaveD As Single
        Dim iscanpoint As Integer
        Dim currentScanPoint As Integer
        Dim scanPoints As Integer
        Dim coefficientRow As Integer

        ' This is the only assignment, so the function returns True even when the run is
        ' cancelled.
        CalculateScanData = True

        Call ResetScanFileArray()

        ' Rows 0 to 30 cover every row used below, and the columns match the waveform's bounds.
        ' Every loop starts at column 1, so column 0 is never filled here.
        ReDim Preserve garrScanData(30, UBound(garrWaveForm))

        'Generate waveform for the transducers
        For iscanpoint = 1 To UBound(garrScanData, 2)
            'Sample time
            garrScanData(0, iscanpoint) = (iscanpoint - 1) * (1 / Test.OscillateMinFrequency) / (UBound(garrScanData, 2) + 1)

            'Work out output voltage to give the command amplitude required
            Select Case Setup.SoftwareApplication
                ' Sample times step by 1 / (OscillateMinFrequency * (N + 1)), with N the last
                ' column, so the scan spans one period of the slowest frequency as a measured
                ' scan does. Example: 10 Hz and N = 99 give 0.001 s per point, starting at 0.
                Case "UMIS", "IBIS", "MFR"
                    ' Only the controlled channel is generated, as row 1 for force or row 2 for
                    ' depth. 65536 counts map onto 2 * IORefVolts; with IORefVolts 10, 3277 counts
                    ' give about 1.0 V. The voltage is clipped to plus or minus IORefVolts and
                    ' converted back to data with the sensor's zero and range. MFT samples are not
                    ' generated here.
                    Select Case Test.AcquisitionControlMethod
                        'Calculate force signal to output
                        Case "Force"
                            'convert from data (force) command values to voltage
                            currentWave = garrWaveForm(iscanpoint) * (2 * Setup.IORefVolts / 65536)
                            'Calculate sensor output offset
                            normY = 0
                            'Add offset and limit to output voltage range
                            garrScanData(1, iscanpoint) = Maximum(Minimum(currentWave + normY, Setup.IORefVolts), -Setup.IORefVolts)
                            'Calculate equivalent acquisition signal corresponding to command
                            garrScanData(1, iscanpoint) = VoltsToData(garrScanData(1, iscanpoint), 1, ForceSensor.VoltsFilteredZero, ForceSensor.SensorRange)


                            'Calculate depth signal to output
                        Case "Depth"
                            'convert from data (depth) command values to voltage
                            currentWaveD = garrWaveForm(iscanpoint) * (2 * Setup.IORefVolts / 65536)
                            'Calculate sensor output offset
                            normY = 0
                            'Add offset and limit to output voltage range
                            garrScanData(2, iscanpoint) = Maximum(Minimum(currentWaveD + normY, Setup.IORefVolts), -Setup.IORefVolts)
                            'Calculate equivalent acquisition signal corresponding to command
                            garrScanData(2, iscanpoint) = VoltsToData(garrScanData(2, iscanpoint), 1, DepthSensor.VoltsFilteredZero, DepthSensor.SensorRange)
                    End Select
            End Select
        Next

        'Perform FFT - ignoring 0 Hz component in baseline and offset
        ' FFT keeps the driven channel's real and imaginary coefficients in rows 27 and 28 (force)
        ' or 29 and 30 (depth); the tip response below is applied to those.
        Select Case Test.AcquisitionControlMethod
            Case "Force"
                FFT(garrScanData, 0, 1, 3, True)
                coefficientRow = 27
            Case "Depth"
                FFT(garrScanData, 0, 2, 3, True)
                coefficientRow = 29
        End Select

        'Working out amplitude and phase from in-phase and quadrature components of test and ref signals
        normY = 0
        ' A tip type that matches neither branch below leaves these values unchanged, so each
        ' point stores the previous point's product, or 0 for the first point.
        normX = 0

        scanPoints = UBound(garrScanData, 2)
        For iscanpoint = 1 To scanPoints
            currentScanPoint = iscanpoint - 1
            ' Indices up to half the point count take +1 and the rest -1, so with 100 points
            ' indices 0 to 50 are positive. Both tip branches apply this sign to the loss term.
            If currentScanPoint <= scanPoints / 2 Then
                sign = 1
            Else
                sign = -1
            End If

            Select Case Test.IndenterType
                'Case: Berkovich, Vickers, Spherical, Cone, Cube and Cube45 tip geometry
                Case "Berkovich", "Cone", "Cube", "Vickers", "Cube45", "Sphere"
                    ' tipPhase is F / H, the projected contact area. Stiffness is 2 * Beta *
                    ' composite modulus * Sqrt(area / PI), storage plus i times loss, inverted as a
                    ' complex number to a compliance in force control and used directly in depth
                    ' control. Example: Beta 1, modulus 1 and area PI give stiffness 2 and
                    ' compliance 0.5.
                    tipPhase = ForceSensor.ValuePresent / Test.SpecimenHardness

                    ' tipPhase depends on the present force rather than on the scan point, so
                    ' every point gets the same compliance apart from the sign of the loss term.
                    ' In force control a zero or negative area gives zero compliance, which zeroes
                    ' every product.
                    If Test.AcquisitionControlMethod = "Force" Then
                        If (tipPhase > 0) Then
                            ComplexDivide(1, 0, Test.Indenter_Beta * 2 * CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) * Sqrt(tipPhase) / Sqrt(PI), Test.Indenter_Beta * 2 * CompositeModulus(Test.SpecimenLossModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) * Sqrt(tipPhase) / Sqrt(PI), tipCompliance, m4, coherence)
                        Else
                            tipCompliance = 0
                            m4 = 0
                        End If
                    Else
                        tipCompliance = Test.Indenter_Beta * 2 * CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) * Sqrt(tipPhase) / Sqrt(PI)
                        m4 = Test.Indenter_Beta * 2 * CompositeModulus(Test.SpecimenLossModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio) * Sqrt(tipPhase) / Sqrt(PI)
                    End If

                    tempY = garrScanData(coefficientRow, iscanpoint)
                    tempX = garrScanData(coefficientRow + 1, iscanpoint)

                    ' The complex product of compliance and coefficient goes to normY and normX,
                    ' the real and imaginary parts stored below.
                    ComplexMultiply(tipCompliance, m4 * sign, tempY, tempX, normY, normX)


                    'Case: Cantilever, plate, spring or other force control geometry
                Case "Cantilever", "Plate", "Other", "Spring"
                    ' For these tips the compliance is 1 / (storage + i loss modulus) in force
                    ' control and the moduli themselves in depth control. Zero moduli give 0
                    ' rather than 1 / 0.
                    If Test.AcquisitionControlMethod = "Force" Then
                        ComplexDivide(1, 0, Test.SpecimenElasticModulus, Test.SpecimenLossModulus, tipCompliance, m4, coherence)
                    Else
                        tipCompliance = Test.SpecimenElasticModulus
                        m4 = Test.SpecimenLossModulus
                    End If

                    ' tempY carries the signed loss term, tempX the real coefficient and
                    ' CompoundCompliance the imaginary one, so this is the same complex product as
                    ' in the branch above.
                    tempY = m4 * sign
                    tempX = garrScanData(coefficientRow, iscanpoint)
                    CompoundCompliance = garrScanData(coefficientRow + 1, iscanpoint)

                    ComplexMultiply(tipCompliance, tempY, tempX, CompoundCompliance, normY, normX)

            End Select


            'Store integrated moduli from system and tip interaction in an array element (FFT has
            ' already divided the coefficients by the number of points)
            garrScanData(16, iscanpoint) = normY
            garrScanData(17, iscanpoint) = normX
        Next

        ' Row 13 is read below as the result of this inverse transform and copied into the channel
        ' that was not driven.
        Call InverseFourier(garrScanData, 5, 4)

        Select Case Setup.SoftwareApplication
            Case "UMIS", "IBIS", "MFR"
                Select Case Test.AcquisitionControlMethod
                    Case "Force"
                        For iscanpoint = 1 To UBound(garrScanData, 2)
                            ' Clips the force to plus or minus SensorRange; neither signal carries a
                            ' baseline, and the computed depth is taken as in depth control.
                            garrScanData(1, iscanpoint) = Maximum(Minimum(garrScanData(1, iscanpoint), ForceSensor.SensorRange), -ForceSensor.SensorRange)
                            garrScanData(2, iscanpoint) = garrScanData(13, iscanpoint)
                        Next
                    ' Depth control takes force from row 13 and keeps the generated depth row.
                    Case "Depth"
                        For iscanpoint = 1 To UBound(garrScanData, 2)
                            garrScanData(1, iscanpoint) = garrScanData(13, iscanpoint)
                        Next
                End Select
            ' The MFT loops stop one column short, so the last column of the copied row keeps its
            ' earlier value.
            Case "MFT"
                Select Case Test.AcquisitionControlMethod
                    Case "Force"
                        For iscanpoint = 1 To UBound(garrScanData, 2) - 1
                            garrScanData(2, iscanpoint) = garrScanData(13, iscanpoint)
                        Next
                    Case "Depth"
                        For iscanpoint = 1 To UBound(garrScanData, 2) - 1
                            garrScanData(1, iscanpoint) = garrScanData(13, iscanpoint)
                        Next
                End Select
        End Select

        ' A cancel leaves rows 18 to 22 untouched, and the function still returns True.
        If gblProcessCancelled = False And gblUserCancelled = False Then
            'Transfer data to output prepared for graphics display and disk file
            For iscanpoint = 1 To UBound(garrScanData, 2)
                garrScanData(18, iscanpoint) = garrScanData(0, iscanpoint)
                garrScanData(19, iscanpoint) = garrScanData(1, iscanpoint)
                garrScanData(20, iscanpoint) = garrScanData(2, iscanpoint)
            Next

            'Transfer data to output prepared for waveform data file
            For iscanpoint = 1 To UBound(garrScanData, 2)
                ' Row 21 repeats the sample time, and row 22 holds a force output recomputed from
                ' the raw waveform; applications other than those below leave row 22 unset.
                garrScanData(21, iscanpoint) = garrScanData(0, iscanpoint)

                Select Case Setup.SoftwareApplication
                    Case "UMIS", "IBIS", "MFR"
                        If Setup.InstrumentHardwareFitted Then
                            ' With hardware fitted, the waveform is read as a signed 16-bit count.
                            ' OscillateWaveAmplitude cancels out of the product, so it matters
                            ' only through this nonzero test: the voltage is count * 4 *
                            ' IORefVolts / (65536 * DACRefCalFactor1 * PresentRange) plus the
                            ' filtered zero. Example: count 16384, both factors 1 and IORefVolts
                            ' 10 give 10 V above zero.
                            If Actuator.DACRefCalFactor1 <> 0 And Test.OscillateWaveAmplitude <> 0 Then
                                currentWave = (ConvertUnsignedToInteger(garrWaveForm(iscanpoint), 16) / Test.OscillateWaveAmplitude / Actuator.DACRefCalFactor1) * (Test.OscillateWaveAmplitude / ForceSensor.PresentRange) * (2 * Setup.IORefVolts / 65536) * 2 + ForceSensor.VoltsFilteredZero
                                currentWaveD = (ConvertUnsignedToInteger(garrWaveForm(iscanpoint), 16) / Test.OscillateWaveAmplitude / Actuator.DACRefCalFactor1) * (Test.OscillateWaveAmplitude / DepthSensor.PresentRange) * (2 * Setup.IORefVolts / 65536) * 2 + DepthSensor.VoltsFilteredZero
                            Else
                                currentWave = ForceSensor.VoltsFilteredZero
                                currentWaveD = DepthSensor.VoltsFilteredZero
                            End If
                        Else
                            ' Without hardware, the unsigned count is scaled as in the generation
                            ' loop, with no sensor zero added.
                            currentWave = garrWaveForm(iscanpoint) * (2 * Setup.IORefVolts / 65536)
                            currentWaveD = garrWaveForm(iscanpoint) * (2 * Setup.IORefVolts / 65536)
                        End If
                        ' This conversion uses PresentRange, where the generation loop used
                        ' SensorRange.
                        garrScanData(22, iscanpoint) = VoltsToData(currentWave, 1, ForceSensor.VoltsFilteredZero, ForceSensor.PresentRange)

                End Select
            Next
        End If

    End Function
End Module
