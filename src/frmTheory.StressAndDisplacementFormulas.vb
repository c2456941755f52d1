' Computes stresses and surface displacements under an axisymmetric indenter for several tip
' shapes, chosen by the IndenterType string ("Sphere", "Cone", "Power", "Punch" or "Point").
' HoopStress, NormalStress and ShearStress share the same structure: they compute the same
' intermediate angles and lengths, then combine them differently, and "Cone" and "Power" share one
' branch. CalculateDisplacements uses CalculatedContactRadius when hardness is zero to get a
' contact radius and mean pressure. It then picks formulas for inside or outside the contact
' radius and writes the results into its ByRef dz and dr. The only outside state read is from
' Test.
Imports System.Math

Partial Friend Class frmTheory
    Inherits System.Windows.Forms.Form

#Region "Mapping Stresses"

	''' <summary>
	''' Returns the hoop stress at (r, z). For every shape except Point the result is not multiplied
	''' by IndenterLoad. An unrecognised IndenterType matches no Case and returns 0. The empty error
	''' handler returns whatever value was assigned before an error was raised.
	''' </summary>
	Public Function HoopStress(ByRef IndenterType As String, ByRef rCoordinate As Single, ByRef ZCoordinate As Single, ByRef PoissonsRatio As Single, ByRef IndenterLoad As Single) As Single
        ' This forms the mathematical approximations to
		' Castigliano's method of mapping stresses (see MPhil thesis (2002)).
		Dim RadiusOfIndenter As Single
		Dim Alpha, Beta, Tan_Beta As Single
		Dim K, A, B, C, D As Single
		Dim Omega, PHI, Upsilon As Single
        On Error GoTo Err_Handler
		
		' instead of using a unit radius, we need to scale the vertical axis to the contact radius of
		'  the indenter to system to account for different loads and indenter angles - zth Sept 2001
		RadiusOfIndenter = 0.1
		
        Select Case IndenterType
            Case "Sphere"
                ' Omega is ½[(ρ²−R²) + √((ρ²−R²)² + 4R²z²)], with ρ² = r²+z² in scaled units. On
                ' the surface (z=0) it is 0 inside the contact radius and r²−R² outside it.
                Omega = 0.5 * ((rCoordinate * RadiusOfIndenter) ^ 2 + (ZCoordinate * RadiusOfIndenter) ^ 2 - RadiusOfIndenter ^ 2 + Sqrt(((rCoordinate * RadiusOfIndenter) ^ 2 + (ZCoordinate * RadiusOfIndenter) ^ 2 - RadiusOfIndenter ^ 2) ^ 2 + 4 * RadiusOfIndenter ^ 2 * (ZCoordinate * RadiusOfIndenter) ^ 2))
                HoopStress = -1.5 * (((1 - 2 * PoissonsRatio) * (1 / rCoordinate) ^ 2 / 3) * (1 - (ZCoordinate * RadiusOfIndenter / Sqrt(Omega)) ^ 3) + (ZCoordinate * RadiusOfIndenter / Sqrt(Omega)) * (2 * PoissonsRatio + Omega * ((1 - PoissonsRatio) / (RadiusOfIndenter ^ 2 + Omega)) - (1 + PoissonsRatio) * Sqrt(Omega) / RadiusOfIndenter * Atan(RadiusOfIndenter / Sqrt(Omega))))
            Case "Cone", "Power"
                ' At z=0 the limit π/2 of Atan(1/z) is used directly.
                If ZCoordinate = 0 Then
                    Beta = PI / 2
                Else
                    Beta = Atan(1 / ZCoordinate)
                End If
                ' Atan returns values in (−π/2, π/2), and Tan_Beta is negative when r²+z² < 1 and
                ' z > 0. The K<0 test adds π so the full angle lies in (0, π) before halving.
                ' Example: r=0, z=0.5 gives a denominator of −0.75, Tan_Beta ≈ −0.927 and Alpha ≈
                ' (π−0.927)/2 ≈ 1.107.
                Tan_Beta = Atan(2 * ZCoordinate / (rCoordinate ^ 2 + ZCoordinate ^ 2 - 1))
                K = Tan(Tan_Beta)
                If K < 0 Then
                    Alpha = (PI + Tan_Beta) / 2
                Else
                    Alpha = Tan_Beta / 2
                End If
                ' A is the fourth root of (r²+z²−1)² + 4z². For r=0, z=0.5 this is 1.5625^0.25 ≈
                ' 1.118.
                A = ((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + (4 * ZCoordinate ^ 2)) ^ 0.25
                B = 1 / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2) - Cos(Alpha) / A
                C = (1 / rCoordinate) * ((Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2)) - Cos(Alpha) * A)
                D = (1 / rCoordinate) * (((Sqrt(1 + ZCoordinate ^ 2)) * Cos(Beta - Alpha)) / A - (ZCoordinate) / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))
                PHI = 0.5 * Log(((A ^ 2 + 2 * A * (Sqrt(1 + ZCoordinate ^ 2)) * Cos(Beta - Alpha) + (1 + ZCoordinate ^ 2))) / ((((ZCoordinate + Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))) ^ 2)))
                Upsilon = 0.5 * (rCoordinate * PHI + (1 / rCoordinate) * (1 - (A * Sin(Alpha))) - ZCoordinate * C)
                ' C and Upsilon contain 1/r, so only the PHI term is kept on the axis. Single
                ' division by zero yields infinity rather than an error, so the lines above still
                ' complete at r=0.
                If rCoordinate = 0 Then
                    HoopStress = -(2 * PoissonsRatio * PHI)
                Else
                    HoopStress = -(2 * PoissonsRatio * PHI + (1 / rCoordinate) * ((1 - 2 * PoissonsRatio) * Upsilon - ZCoordinate * C))
                End If
                
            Case "Punch"
                ' Unlike the Cone branch, Alpha keeps the full angle and A is the plain square
                ' root, the square of the Cone A. The halving happens inside Sin(Alpha/2) and
                ' Sqrt(A).
                Beta = Atan(1 / ZCoordinate)
                Tan_Beta = Atan(2 * ZCoordinate * (1 / (rCoordinate ^ 2 + ZCoordinate ^ 2 - 1)))
                K = Tan(Tan_Beta)
                If K < 0 Then
                    Alpha = PI + Tan_Beta
                Else
                    Alpha = Tan_Beta
                End If
                A = Sqrt((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + (4 * ZCoordinate ^ 2))
                PHI = (1 / Sqrt(A)) * Sin(Alpha / 2)
                Upsilon = (1 / rCoordinate) * (1 - Sqrt(A) * Sin(Alpha / 2))
                D = rCoordinate * (1 / (A ^ 1.5)) * Sin(3 * Alpha / 2)
                B = Sqrt(1 + ZCoordinate ^ 2) * (1 / (A ^ 1.5)) * Sin(3 * Alpha / 2 - Beta)
                C = Sqrt(1 + ZCoordinate ^ 2) * (1 / rCoordinate) * (1 / Sqrt(A)) * Sin(Beta - Alpha / 2)
                HoopStress = -0.5 * ((2 * PoissonsRatio * PHI) + ((1 - 2 * PoissonsRatio) * (1 / rCoordinate) * Upsilon) - ((ZCoordinate / rCoordinate) * C))
            
            Case "Point"
                ' This is the Boussinesq point-load hoop stress, scaled by IndenterLoad/(2π).
                HoopStress = (IndenterLoad / (2 * PI)) * ((1 - 2 * PoissonsRatio) * (-1 / (rCoordinate ^ 2) + ZCoordinate / ((rCoordinate ^ 2) * Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2)) _
                    + ZCoordinate / ((rCoordinate ^ 2 + ZCoordinate ^ 2) ^ 1.5)))
        End Select

	' Keeps the normal path from running into the handler label.
	Exit Function
Err_Handler: 
	
	End Function
	
	''' <summary>
	''' Returns the vertical normal stress at (r, z), with the same branching, scaling and error
	''' behaviour as HoopStress. Example: for Sphere at r=0, z=1 the result is
	''' −1.5·1³·(0.0001/0.0002) = −0.75.
	''' </summary>
	Public Function NormalStress(ByRef IndenterType As String, ByRef rCoordinate As Single, ByRef ZCoordinate As Single, ByRef PoissonsRatio As Single, ByRef IndenterLoad As Single) As Single
		
		Dim RadiusOfIndenter As Single
		Dim Alpha, Beta, Tan_Beta As Single
		Dim K, A, B, C, D As Single
		Dim Omega, PHI, Upsilon As Single
		On Error GoTo Err_Handler
		
		RadiusOfIndenter = 0.1 'indenter radius is arbitrary
		
        Select Case IndenterType
            Case "Sphere"
                Omega = 0.5 * ((rCoordinate * RadiusOfIndenter) ^ 2 + (ZCoordinate * RadiusOfIndenter) ^ 2 - RadiusOfIndenter ^ 2 + Sqrt(((rCoordinate * RadiusOfIndenter) ^ 2 + (ZCoordinate * RadiusOfIndenter) ^ 2 - RadiusOfIndenter ^ 2) ^ 2 + 4 * RadiusOfIndenter ^ 2 * (ZCoordinate * RadiusOfIndenter) ^ 2))
                NormalStress = (-1.5 * (ZCoordinate * RadiusOfIndenter / Sqrt(Omega)) ^ 3 * (RadiusOfIndenter ^ 2 * Omega / (Omega ^ 2 + RadiusOfIndenter ^ 2 * (ZCoordinate * RadiusOfIndenter) ^ 2)))
            Case "Cone", "Power"
                If ZCoordinate = 0 Then
                    Beta = PI / 2
                Else
                    Beta = Atan(1 / ZCoordinate)
                End If
                Tan_Beta = Atan(2 * ZCoordinate / (rCoordinate ^ 2 + ZCoordinate ^ 2 - 1))
                K = Tan(Tan_Beta)
                If K < 0 Then
                    Alpha = (PI + Tan_Beta) / 2
                Else
                    Alpha = Tan_Beta / 2
                End If
                A = ((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + (4 * ZCoordinate ^ 2)) ^ 0.25
                B = 1 / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2) - Cos(Alpha) / A
                C = (1 / rCoordinate) * ((Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2)) - Cos(Alpha) * A)
                D = (1 / rCoordinate) * (((Sqrt(1 + ZCoordinate ^ 2)) * Cos(Beta - Alpha)) / A - (ZCoordinate) / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))
                PHI = 0.5 * Log(((A ^ 2 + 2 * A * (Sqrt(1 + ZCoordinate ^ 2)) * Cos(Beta - Alpha) + (1 + ZCoordinate ^ 2))) / ((((ZCoordinate + Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))) ^ 2)))
                Upsilon = 0.5 * (rCoordinate * PHI + (1 / rCoordinate) * (1 - (A * Sin(Alpha))) - ZCoordinate * C)
                ' Uses only PHI and B, so this Cone result has no 1/r term and needs no axis
                ' guard.
                NormalStress = -(PHI + ZCoordinate * B)

            Case "Punch"
                Beta = Atan(1 / ZCoordinate)
                Tan_Beta = Atan(2 * ZCoordinate * (1 / (rCoordinate ^ 2 + ZCoordinate ^ 2 - 1)))
                K = Tan(Tan_Beta)
                If K < 0 Then
                    Alpha = PI + Tan_Beta
                Else
                    Alpha = Tan_Beta
                End If
                A = Sqrt((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + (4 * ZCoordinate ^ 2))
                PHI = (1 / Sqrt(A)) * Sin(Alpha / 2)
                Upsilon = (1 / rCoordinate) * (1 - Sqrt(A) * Sin(Alpha / 2))
                D = rCoordinate * (1 / (A ^ 1.5)) * Sin(3 * Alpha / 2)
                B = Sqrt(1 + ZCoordinate ^ 2) * (1 / (A ^ 1.5)) * Sin(3 * Alpha / 2 - Beta)
                C = Sqrt(1 + ZCoordinate ^ 2) * (1 / rCoordinate) * (1 / Sqrt(A)) * Sin(Beta - Alpha / 2)
                ' The punch value is half the negated sum of PHI and z·B, using the punch-specific
                ' PHI and B.
                NormalStress = (-0.5) * (PHI + (ZCoordinate * B))
            
            Case "Point"
                ' Boussinesq vertical stress −3P·z³/(2π·ρ⁵). With P=1, r=0, z=1 this gives −3/(2π)
                ' ≈ −0.477.
                NormalStress = (-3 * IndenterLoad / (2 * PI)) * ZCoordinate ^ 3 / (rCoordinate ^ 2 + ZCoordinate ^ 2) ^ 2.5
        End Select

		Exit Function
Err_Handler: 
		
	End Function
	
	
	
	''' <summary>
	''' Returns the rz shear stress at (r, z), with the same branching and error behaviour as
	''' HoopStress. The Sphere and Point forms carry a factor r, so they vanish on the axis.
	''' </summary>
	Public Function ShearStress(ByRef IndenterType As String, ByRef rCoordinate As Single, ByRef ZCoordinate As Single, ByRef PoissonsRatio As Single, ByRef IndenterLoad As Single) As Single
		
		Dim RadiusOfIndenter As Single
		Dim Alpha, Beta, Tan_Beta As Single
		Dim K, A, B, C, D As Single
		Dim Omega, PHI, Upsilon As Single
		On Error GoTo Err_Handler
		
		RadiusOfIndenter = 0.1 'again indenter radius is arbitrary
		
        Select Case IndenterType
            Case "Sphere"
                Omega = 0.5 * ((rCoordinate * RadiusOfIndenter) ^ 2 + (ZCoordinate * RadiusOfIndenter) ^ 2 - RadiusOfIndenter ^ 2 + Sqrt(((rCoordinate * RadiusOfIndenter) ^ 2 + (ZCoordinate * RadiusOfIndenter) ^ 2 - RadiusOfIndenter ^ 2) ^ 2 + 4 * RadiusOfIndenter ^ 2 * (ZCoordinate * RadiusOfIndenter) ^ 2))
                ShearStress = -1.5 * ((rCoordinate * RadiusOfIndenter * (ZCoordinate * RadiusOfIndenter) ^ 2) / (Omega ^ 2 + RadiusOfIndenter ^ 2 * (ZCoordinate * RadiusOfIndenter) ^ 2)) * ((RadiusOfIndenter ^ 2 * Sqrt(Omega)) / (RadiusOfIndenter ^ 2 + Omega))
            Case "Cone", "Power"
                If ZCoordinate = 0 Then
                    Beta = PI / 2
                Else
                    Beta = Atan(1 / ZCoordinate)
                End If
                Tan_Beta = Atan(2 * ZCoordinate / (rCoordinate ^ 2 + ZCoordinate ^ 2 - 1))
                K = Tan(Tan_Beta)
                If K < 0 Then
                    Alpha = (PI + Tan_Beta) / 2
                Else
                    Alpha = Tan_Beta / 2
                End If
                A = ((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + (4 * ZCoordinate ^ 2)) ^ 0.25
                B = 1 / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2) - Cos(Alpha) / A
                C = (1 / rCoordinate) * ((Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2)) - Cos(Alpha) * A)
                D = (1 / rCoordinate) * (((Sqrt(1 + ZCoordinate ^ 2)) * Cos(Beta - Alpha)) / A - (ZCoordinate) / Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))
                PHI = 0.5 * Log(((A ^ 2 + 2 * A * (Sqrt(1 + ZCoordinate ^ 2)) * Cos(Beta - Alpha) + (1 + ZCoordinate ^ 2))) / ((((ZCoordinate + Sqrt(rCoordinate ^ 2 + ZCoordinate ^ 2))) ^ 2)))
                Upsilon = 0.5 * (rCoordinate * PHI + (1 / rCoordinate) * (1 - (A * Sin(Alpha))) - ZCoordinate * C)
                ' The Cone shear is −z·D, and D carries a 1/r factor.
                ShearStress = -ZCoordinate * D
            Case "Punch"
                Beta = Atan(1 / ZCoordinate)
                Tan_Beta = Atan(2 * ZCoordinate * (1 / (rCoordinate ^ 2 + ZCoordinate ^ 2 - 1)))
                K = Tan(Tan_Beta)
                If K < 0 Then
                    Alpha = PI + Tan_Beta
                Else
                    Alpha = Tan_Beta
                End If
                A = Sqrt((rCoordinate ^ 2 + ZCoordinate ^ 2 - 1) ^ 2 + (4 * ZCoordinate ^ 2))
                PHI = (1 / Sqrt(A)) * Sin(Alpha / 2)
                Upsilon = (1 / rCoordinate) * (1 - Sqrt(A) * Sin(Alpha / 2))
                D = rCoordinate * (1 / (A ^ 1.5)) * Sin(3 * Alpha / 2)
                B = Sqrt(1 + ZCoordinate ^ 2) * (1 / (A ^ 1.5)) * Sin(3 * Alpha / 2 - Beta)
                C = Sqrt(1 + ZCoordinate ^ 2) * (1 / rCoordinate) * (1 / Sqrt(A)) * Sin(Beta - Alpha / 2)
                ' The punch D carries a factor r, so this shear is zero on the axis.
                ShearStress = -0.5 * ZCoordinate * D
            Case "Point"
                ShearStress = (-3 * IndenterLoad / (2 * PI)) * rCoordinate * ZCoordinate ^ 2 / (rCoordinate ^ 2 + ZCoordinate ^ 2) ^ 2.5
        End Select

		Exit Function
Err_Handler: 
		
	End Function

#End Region
	
	
	''' <summary>
	''' Writes the vertical (dz) and radial (dr) displacement at radius rCoordinate into the ByRef
	''' arguments; callers read the results there. IndenterAngle means the sphere radius for Sphere,
	''' the angle in degrees for Cone, and the punch radius for Punch.
	''' </summary>
	Public Function CalculateDisplacements(ByRef IndenterType As String, ByRef IndenterAngle As Single, ByRef IndenterEta As Single, ByRef rCoordinate As Single, ByRef ZCoordinate As Single, ByRef CombinedModulus As Single, ByRef Hardness As Single, ByRef IndenterLoad As Single, ByRef dr As Single, ByRef dz As Single) As Boolean
		
		Dim ContactRadius As Single
		Dim meanStress As Single
		Dim H1, H2 As Single
		Dim rc, rc_lim As Single
		Dim Zdelta As Single
		Dim Acon, Ecrit As Single
		Dim Poisson As Single = Test.SpecimenPoissonsRatio
		Dim gamma1, gamma2 As Single
		Dim PowerLawCoefficient As Single
		On Error GoTo Err_Handler
		
		' Zero hardness selects the purely elastic model. ContactRadius and meanStress = P/(πa²)
		' are set only here, so with non-zero hardness both stay 0 and only r ≤ 0 reaches the
		' under-contact branches.
		If Hardness = 0 Then
			If IndenterType = "Power" Then
				ContactRadius = 0
			Else
				ContactRadius = CalculatedContactRadius(IndenterType, IndenterAngle, IndenterLoad, CombinedModulus)
			End If
			If ContactRadius <> 0 Then
				meanStress = IndenterLoad / (PI * ContactRadius ^ 2)
			End If
		End If
		
		Select Case IndenterType
			Case "Sphere"
				If rCoordinate <= ContactRadius Then
					If Hardness = 0 Then
						' 3/2·meanStress is the Hertz peak pressure. The bracket is 2 at r=0 and 1
						' at r=a, so the edge deflects half as much as the centre.
						dz = -1 / CombinedModulus * 3 / 2 * PI / 4 * meanStress * ContactRadius * (2 - (rCoordinate / ContactRadius) ^ 2)
					Else
						' Ecrit is the load threshold that separates the two hardness regimes
						' below. Loads ≥ Ecrit, and positive loads up to 0.001, take the second
						' branch.
						Ecrit = (IndenterEta / CombinedModulus) ^ 2 * IndenterAngle ^ 2 * (Hardness * PI) ^ 3
						rc_lim = Sqrt(Ecrit / (PI * Hardness))
						If IndenterLoad < Ecrit And IndenterLoad > 0.001 Then
							dz = -(IndenterEta / CombinedModulus) ^ (2 / 3) * IndenterLoad ^ (2 / 3) / IndenterAngle ^ (1 / 3)
						ElseIf IndenterLoad > 0 Then
							' rc simplifies to √(P/(πH)), the radius at which mean pressure equals
							' hardness. H1 is the spherical cap depth for that radius, and half of
							' the elastic term η·P/(E·rc) is added to it.
							rc = rc_lim * Sqrt(IndenterLoad / Ecrit)
							Zdelta = IndenterEta * (1 / CombinedModulus) * IndenterLoad / rc
							H1 = rc ^ 2 / (2 * IndenterAngle)
							dz = -(2 * H1 + Zdelta) / 2
						Else
							dz = 0
						End If
					End If
					If rCoordinate <> 0 Then
						' At r=a the bracket 1−(1−(r/a)²)^1.5 equals 1, so this matches the
						' outside formula below at the contact edge.
						dr = -(1 - Poisson * 2) * (1 + Poisson) / (3 * CombinedModulus) * 3 / 2 * meanStress * ContactRadius / (rCoordinate / ContactRadius) * (1 - (1 - (rCoordinate / ContactRadius) ^ 2) ^ 1.5)
					Else
						dr = 0
					End If
				Else
					dz = -1 / CombinedModulus * (0.75 * meanStress) * ContactRadius * ((2 - (rCoordinate / ContactRadius) ^ 2) * mod_Utilities.ASIN(ContactRadius / rCoordinate) + rCoordinate / ContactRadius * Sqrt(1 - (ContactRadius / rCoordinate) ^ 2))
					If rCoordinate <> 0 Then
						dr = -(1 - Poisson * 2) * (1 + Poisson) / (3 * CombinedModulus) * 3 / 2 * meanStress * ContactRadius / (rCoordinate / ContactRadius)
					Else
						dr = 0
					End If
				End If
				
			Case "Cone"
				If rCoordinate <= ContactRadius Then
					If Hardness = 0 Then
						' The angle is converted from degrees. At r=0 the depth is (π/2)·a/tanθ,
						' and at r=a it is (π/2−1)·a/tanθ.
						dz = -(PI / 2 - rCoordinate / ContactRadius) * ContactRadius / Tan(PI / 180 * IndenterAngle)
					Else
						' Acon = P/H is the projected contact area. H1 is the depth at which
						' IndenterFactor("Cone")·tan²θ·h² equals that area. H2 equals η·P/(2E·a)
						' with a = √(P/(πH)).
						Acon = IndenterLoad / Hardness
						H1 = Sqrt(Acon / (IndenterFactor("Cone") * Tan(IndenterAngle * 2 * PI / 360) ^ 2))
						H2 = Sqrt(IndenterLoad) * (IndenterEta * Sqrt(Hardness * PI) / (2 * CombinedModulus))
						dz = -(H1 + H2)
					End If
					If rCoordinate <> 0 Then
						dr = (1 - 2 * Poisson) / 4 / (1 - Poisson) * ContactRadius * (rCoordinate / ContactRadius) * (1 / Tan(PI / 180 * IndenterAngle)) * (Log(rCoordinate / ContactRadius / (1 + Sqrt(1 - (rCoordinate / ContactRadius) ^ 2))) - (1 - Sqrt(1 - (rCoordinate / ContactRadius) ^ 2)) / (rCoordinate / ContactRadius) ^ 2)
					Else
						dr = 0
					End If
				Else
					dz = -ContactRadius / Tan(PI / 180 * IndenterAngle) * (mod_Utilities.ASIN(ContactRadius / rCoordinate) + Sqrt((rCoordinate / ContactRadius) ^ 2 - 1) - rCoordinate / ContactRadius)
					If rCoordinate <> 0 Then
						dr = -(1 - 2 * Poisson) / 4 / (1 - Poisson) * ContactRadius ^ 2 / rCoordinate * (1 / Tan(PI / 180 * IndenterAngle))
					Else
						dr = 0
					End If
				End If
				
			Case "Punch"
				If rCoordinate <= ContactRadius Then
					If Hardness = 0 Then
						' A flat face gives one uniform depth over the whole contact, independent
						' of r.
						dz = -1 / CombinedModulus * meanStress * ContactRadius * PI / 2
					Else
						' A flat punch bears on its whole face at any depth, so no depth is
						' needed to reach a contact area, and the elastic term η·P/(2·E·a)
						' takes the punch radius (IndenterAngle, as in CalculatedContactRadius).
						H1 = 0
						H2 = IndenterEta * IndenterLoad / (2 * CombinedModulus * IndenterAngle)
						dz = -(H1 + H2)
					End If
					If rCoordinate <> 0 Then
						dr = -(1 - Poisson * 2) * (1 + Poisson) * 3 / 2 / (3 * CombinedModulus) * meanStress * ContactRadius ^ 2 / rCoordinate * (1 - Sqrt(1 - (rCoordinate / ContactRadius) ^ 2))
					Else
						dr = 0
					End If
				Else
					dz = -1 / CombinedModulus * meanStress * ContactRadius * mod_Utilities.ASIN(ContactRadius / rCoordinate)
					If rCoordinate <> 0 Then
						dr = -(1 - Poisson * 2) * (1 + Poisson) * 3 / 2 / (3 * CombinedModulus) * meanStress * ContactRadius ^ 2 / rCoordinate
					Else
						dr = 0
					End If
				End If
				
			Case "Point"
				' The point-load displacement is singular at r=0, so that point is given 0
				' instead.
				If rCoordinate = 0 Then
					dz = 0
				Else
					dz = -IndenterLoad / (PI * CombinedModulus * rCoordinate)
				End If
				If rCoordinate <> 0 Then
					dr = -IndenterLoad / (2 * PI * CombinedModulus * rCoordinate) * (1 - 2 * Poisson) * (1 + Poisson)
				Else
					dr = 0
				End If
				
			Case "Power"
				If rCoordinate <= ContactRadius Then
					If Hardness = 0 Then
						gamma1 = Gamma(Test.Indenter_n / 2 + 0.5)
						gamma2 = Gamma(Test.Indenter_n / 2 + 1)
						' The elastic power-law tip follows P = PowerLawCoefficient·h^(1+1/n). The
						' gamma ratio and Test.Indenter_B come from the tip shape.
						PowerLawCoefficient = 2 * CombinedModulus / (Sqrt(PI) * Test.Indenter_B) ^ (1 / Test.Indenter_n) * (Test.Indenter_n / (1 + Test.Indenter_n)) * (gamma1 / gamma2) ^ (1 / Test.Indenter_n)
						dz = IndenterLoad / PowerLawCoefficient
						' Inverts the law with the exponent 1/(1+1/n) = n/(n+1), which is 2/3 for
						' n=2.
						dz = -1 * dz ^ (1 / (1 + 1 / Test.Indenter_n))
					Else
						Acon = IndenterLoad / Hardness
						' H1 = B·aⁿ with a² = P/(πH). H2 is the same elastic term as in the Cone
						' branch.
						H1 = Test.Indenter_B * (IndenterLoad / PI / Hardness) ^ (Test.Indenter_n / 2)
						H2 = Sqrt(IndenterLoad) * (IndenterEta * Sqrt(Hardness * PI) / (2 * CombinedModulus))
						dz = -(H1 + H2)
					End If
					dr = 0
				Else
					' Outside contact only dr is set for Power, so dz keeps the value the caller
					' passed in.
					dr = 0
				End If
		End Select
		
		Exit Function
' Both outputs are zeroed, then Resume Next continues after the failing statement, so a later
' assignment can still overwrite them.
Err_Handler: 
		dz = 0
		dr = 0
		Resume Next
		
	End Function
	
	
	''' <summary>
	''' Returns the elastic contact radius for a load. Types with no formula here return 0, which
	''' CalculateDisplacements treats as no contact radius.
	''' </summary>
	Public Function CalculatedContactRadius(ByRef IndenterType As String, ByRef IndenterAngle As Single, ByRef IndenterLoad As Single, ByRef CombinedModulus As Single) As Single
		
		Dim ConeFactor As Single
		
		Select Case IndenterType
			Case "Sphere"
				' Hertz contact radius a = (3PR/(4E))^(1/3), with the sphere radius passed in
				' IndenterAngle. For P=1, R=1, E=0.75 this gives a=1.
				CalculatedContactRadius = (0.75 * IndenterLoad * IndenterAngle / CombinedModulus) ^ (1 / 3)
			Case "Cone"
				' ConeFactor = E/(2·tanθ) with θ in degrees, and a = √(P/(π·ConeFactor)). Example:
				' E=2 and θ=45° give ConeFactor 1, so P=π gives a=1.
				ConeFactor = CombinedModulus / 2 * 1 / Tan(IndenterAngle * 2 * PI / 360)
				CalculatedContactRadius = Sqrt(IndenterLoad / PI / ConeFactor)
			Case "Punch"
				' The punch radius is fixed by geometry, so it is returned unchanged whatever the
				' load.
				CalculatedContactRadius = IndenterAngle
			Case "Power"
				CalculatedContactRadius = 0
			Case Else
				CalculatedContactRadius = 0
		End Select
		
	End Function
	
	'arguments:
	
	'  IndenterType         STRING: sphere, cone, punch, point or power
	
	'  IndenterAngle, Eta     SINGLE: tip angle in degrees for "Conical indenters", Eta the
	'                 modulus correction factor
	
	' rCoordinate         SINGLE: r coordinate
	' ZCoordinate         SINGLE: z coordinate
	
	' CombinedModulus   SINGLE: reduced elastic modulus
	' Hardness    SINGLE: the material hardness
	
	' IndenterLoad        SINGLE: the recorded load level
	' dr, dz      SINGLE: the calculated radial and vertical displacements
	
End Class
