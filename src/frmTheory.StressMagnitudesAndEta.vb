' Computes the stress state at a point under an indenter and appends the quantities whose
' checkboxes are ticked to a comma-separated result row. It also handles several form events. A
' tab change reruns SetupPermissions. The Eta button shows eta for the entered power-law index.
' Editing the power-law index writes 1/(index − 1) into the indenter n box. That box's change
' handler then stores n on Test and shows m = 1 + 1/n. The stress functions take Poisson's ratio
' from Test and the load from the load textbox.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmTheory
	Inherits System.Windows.Forms.Form

    Function CalculateStressMagnitudes(ByRef IndenterType As String, ByRef rVal As Single, ByRef zVal As Single, ByRef SigmaAngle As Single, ByRef WeightingFactor As Single, ByRef ResultString As String) As Boolean
        ' Any error returns False, and ResultString may hold only the columns appended before the
        ' failure.
        On Error GoTo ErrorHandler

        Dim HoopStressValue As Single
        Dim Tmax As Single
        Dim Hydrostatic As Single
        Dim SigmaQValue As Single
        Dim TrescaQ As Single
        Dim VonMisesQ As Single
        Dim Octahedral As Single
        Dim Sigmar As Single
        Dim Sigmaz As Single
        Dim TauRz As Single
        Dim Alpha As Single
        Dim S1 As Single
        Dim S2 As Single
        Dim S3 As Single

        ' The load text is parsed with Val on each of these four calls, so non-numeric text gives
        ' a load of 0 rather than an error.
        Sigmar = RadialStress(IndenterType, rVal, zVal, Test.SpecimenPoissonsRatio, CSng(Val(txtIndenterLoad.Text)))
        HoopStressValue = HoopStress(IndenterType, rVal, zVal, Test.SpecimenPoissonsRatio, CSng(Val(txtIndenterLoad.Text)))
        Sigmaz = NormalStress(IndenterType, rVal, zVal, Test.SpecimenPoissonsRatio, CSng(Val(txtIndenterLoad.Text)))
        TauRz = ShearStress(IndenterType, rVal, zVal, Test.SpecimenPoissonsRatio, CSng(Val(txtIndenterLoad.Text)))

        ' S2 depends only on hoop stress, while S1 and S3 come from the r-z components. All three
        ' feed the Tmax, hydrostatic, Tresca, von Mises and octahedral columns below.
        S1 = PrincipalStress1(Sigmar, Sigmaz, TauRz)
        S2 = PrincipalStress2(HoopStressValue)
        S3 = PrincipalStress3(Sigmar, Sigmaz, TauRz)

        ' Column order is fixed by this sequence of checks, and an unticked box drops its column
        ' entirely. Every value is followed by a comma, so a non-empty row ends with a trailing
        ' comma.
        If chksr.Checked Then ResultString = ResultString & Sigmar & ","
        If chkshoop.Checked Then ResultString = ResultString & HoopStressValue & ","
        If chksz.Checked Then ResultString = ResultString & Sigmaz & ","
        If chktrz.Checked Then ResultString = ResultString & TauRz & ","
        If chkalpha.Checked Then ResultString = ResultString & StressAngle(Sigmar, Sigmaz, TauRz) & ","
        If chkS1.Checked Then ResultString = ResultString & S1 & ","
        If chkS2.Checked Then ResultString = ResultString & S2 & ","
        If chkS3.Checked Then ResultString = ResultString & S3 & ","
        If chksq.Checked Then
            ' SigmaQ and ShearQ use the supplied SigmaAngle with the raw components, not the
            ' principal stresses.
            SigmaQValue = SigmaQ(Sigmar, Sigmaz, TauRz, SigmaAngle)
            ResultString = ResultString & SigmaQValue & ","
        End If
        If chktq.Checked Then
            TrescaQ = ShearQ(Sigmar, Sigmaz, TauRz, SigmaAngle)
            ResultString = ResultString & TrescaQ & ","
        End If
        If chktmax.Checked Then
            Tmax = ShearMax(S1, S2, S3, WeightingFactor)
            ResultString = ResultString & Tmax & ","
        End If
        If chkHydrostatic.Checked Then
            Hydrostatic = HydrostaticStress(S1, S2, S3)
            ResultString = ResultString & Hydrostatic & ","
        End If
        If chkTR.Checked Then
            ' TrescaQ is reused here after the ShearQ column has already been written.
            TrescaQ = TrescaStress(S1, S2, S3, WeightingFactor)
            ResultString = ResultString & TrescaQ & ","
        End If
        If chkVM.Checked Then
            VonMisesQ = VonMisesStress(S1, S2, S3, WeightingFactor)
            ResultString = ResultString & VonMisesQ & ","
        End If
        If chkOct.Checked Then
            Octahedral = OctahedralStress(S1, S2, S3, WeightingFactor)
            ResultString = ResultString & Octahedral & ","
        End If

        CalculateStressMagnitudes = True
        Exit Function

ErrorHandler:
        CalculateStressMagnitudes = False
	End Function

    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        Static PreviousTab As Short = SSTab1.SelectedIndex

        ' Permissions are reapplied on every tab switch.
        SetupPermissions()

        PreviousTab = SSTab1.SelectedIndex
    End Sub

	Private Sub cmdEta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEta.Click
		Dim EtaValue As Single
		
		EtaValue = Eta(CSng(Val(txtPowerLawIndex.Text)))
		
		' Eta returning 0 is treated as invalid input.
		If EtaValue = 0 Then
			lblEta.Text = "invalid"
		Else
			lblEta.Text = CStr(EtaValue)
		End If
	End Sub

	Private Sub txtIndentern_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIndentern.TextChanged
		' While IsInitializing is set, Test.Indenter_n keeps its existing value and the label is
		' computed from that value.
		If Not IsInitializing Then Test.Indenter_n = CSng(Val(txtIndentern.Text))
		If Not Test.Indenter_n = 0 Then
			' For example, n = 2 gives m = 1 + 0.5, displayed as "m= 1.5".
			lblmc.Text = "m= " & VB6.Format(1 + 1/Test.Indenter_n, "###0.0")
		Else
			lblmc.Text = "--"
		End If
	End Sub
	
	Private Sub txtPowerLawIndex_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPowerLawIndex.TextChanged
		Dim Temp As Single
		
		Temp = CSng(Val(txtPowerLawIndex.Text))
		' An index of 1 would divide by zero, so the n box is left unchanged.
		If Not Temp = 1 Then
			' For index 3, 1/(3 − 1) = 0.5 shows as "= 0.50". The n box receives ".50", which Val
			' reads back as 0.5 in txtIndentern_TextChanged.
			lblns.Text = "= " & VB6.Format(1/(Temp - 1), "###0.00")
			txtIndentern.Text = VB6.Format(1/(Temp - 1), "###.00")
			
		Else
			lblns.Text = "--"
		End If
		
	End Sub
End Class
