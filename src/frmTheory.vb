' Rearranges the theory form's inputs whenever the indenter type or calculation type changes,
' since both combo handlers call SetupPermissions. It resets the equation images and buttons, then
' applies settings in stages: indenter shape, power-law extras, equation image, the Displacements
' override, and finally output options per calculation type. Later stages overwrite earlier ones,
' so the order of the blocks decides what the user finally sees.
Option Strict Off
Option Explicit On
Partial Friend Class frmTheory
    Inherits System.Windows.Forms.Form

    Private a As Short

    Private Sub cmbCalculationType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCalculationType.SelectedIndexChanged

        SetupPermissions()

    End Sub

    Private Sub cmbIndenterType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbIndenterType.SelectedIndexChanged

        SetupPermissions()

    End Sub

    ''' <summary>
    ''' Every setting is derived from the current combo texts and SSTab1's tab, so it can be called
    ''' again at any time and gives the same layout.
    ''' </summary>
    Public Function SetupPermissions() As Boolean


        ' All equation images start hidden so that only the one matching the indenter shape is
        ' shown below; any other text leaves none visible.
        imgPunchEquation.Visible = False
        imgSphereEquation.Visible = False
        imgConeEquation.Visible = False
        imgPowerLawEquation.Visible = False

        ' Both buttons start enabled; Point disables cmdElastic and Power disables cmdCreate
        ' further down.
        cmdElastic.Enabled = True
        cmdCreate.Enabled = True

        lblmc.Visible = False
        lblns.Visible = False

        ' A point indenter takes a load but no radius or angle, and positions are absolute r and z
        ' with units; other shapes use unitless r/a and z/a.
        If cmbIndenterType.Text = "Point" Then

            txtIndenterLoad.Visible = True
            lblIndenterLoad.Visible = True
            lblIndenterLoadUnits.Visible = True

            txtIndenterAngle.Visible = False
            lblIndenterAngle.Visible = False
            lblIndenterAngleUnits.Visible = False

            cmdElastic.Enabled = False

            lblra.Text = "r"
            lblraUnits.Visible = True
            lblza.Text = "z"
            lblzaUnits.Visible = True

        Else

            txtIndenterLoad.Visible = False
            lblIndenterLoad.Visible = False
            lblIndenterLoadUnits.Visible = False


            ' For non-point shapes the radius/angle box is shown only when SSTab1 is not on its
            ' first tab.
            If Me.SSTab1.SelectedIndex = 0 Then
                txtIndenterAngle.Visible = False
                lblIndenterAngle.Visible = False
                lblIndenterAngleUnits.Visible = False
            Else
                txtIndenterAngle.Visible = True
                lblIndenterAngle.Visible = True
                lblIndenterAngleUnits.Visible = True
            End If


            lblra.Text = "r/a"
            lblraUnits.Visible = False
            lblza.Text = "z/a"
            lblzaUnits.Visible = False

        End If


        ' One text box serves two meanings: radius R in um for Sphere and Punch, cone angle in
        ' degrees for Cone and Power.
        If cmbIndenterType.Text = "Sphere" Or cmbIndenterType.Text = "Punch" Then
            lblIndenterAngle.Text = "R"
            lblIndenterAngleUnits.Text = "um"
        End If

        If cmbIndenterType.Text = "Cone" Or cmbIndenterType.Text = "Power" Then
            lblIndenterAngle.Text = "Angle"
            lblIndenterAngleUnits.Text = "deg"
        End If

        ' The power-law indenter adds the B and n inputs, shows its own equation and the
        ' lblmc/lblns labels, and disables cmdCreate.
        If cmbIndenterType.Text = "Power" Then

            lblIndentern.Visible = True
            lblIndenterB.Visible = True
            txtIndenterB.Visible = True
            txtIndentern.Visible = True

            imgPunchEquation.Visible = False
            imgSphereEquation.Visible = False
            imgConeEquation.Visible = False
            imgPowerLawEquation.Visible = True

            cmdCreate.Enabled = False

            lblmc.Visible = True
            lblns.Visible = True

        Else

            lblIndentern.Visible = False
            lblIndenterB.Visible = False
            txtIndenterB.Visible = False
            txtIndentern.Visible = False

        End If


        If cmbIndenterType.Text = "Punch" Then
            imgPunchEquation.Visible = True
            imgSphereEquation.Visible = False
            imgConeEquation.Visible = False
            imgPowerLawEquation.Visible = False
        End If

        If cmbIndenterType.Text = "Sphere" Then
            imgPunchEquation.Visible = False
            imgSphereEquation.Visible = True
            imgConeEquation.Visible = False
            imgPowerLawEquation.Visible = False
        End If

        If cmbIndenterType.Text = "Cone" Then
            imgPunchEquation.Visible = False
            imgSphereEquation.Visible = False
            imgConeEquation.Visible = True
            imgPowerLawEquation.Visible = False
        End If

        ' Point has no radius or angle, so both captions are blanked.
        If cmbIndenterType.Text = "Point" Then
            lblIndenterAngle.Text = ""
            lblIndenterAngleUnits.Text = ""
        End If


        ' Displacements overrides the shape settings above: the load is always shown, and r and z
        ' revert to absolute units. For example, Sphere with Displacements ends with "r", not
        ' "r/a".
        Select Case cmbCalculationType.Text
            Case "Displacements"

                txtIndenterLoad.Visible = True
                lblIndenterLoad.Visible = True
                lblIndenterLoadUnits.Visible = True

                If cmbIndenterType.Text = "Point" Then
                    txtIndenterAngle.Visible = False
                    lblIndenterAngle.Visible = False
                    lblIndenterAngleUnits.Visible = False
                Else
                    txtIndenterAngle.Visible = True
                    lblIndenterAngle.Visible = True
                    lblIndenterAngleUnits.Visible = True
                End If

                lblra.Text = "r"
                lblraUnits.Visible = True
                lblza.Text = "z"
                lblzaUnits.Visible = True

            Case Else
        End Select


        ' Each calculation type sets its default txtDelta (20, 5 or 10) and enables only its
        ' matching frame; any other text leaves these untouched.
        Select Case cmbCalculationType.Text

            Case "Contours"
                txtDelta.Text = "20"
                txtza.Enabled = True
                ' Surfer output is enabled only when the key is not "Unregistered version";
                ' otherwise it keeps its previous state.
                If State.SoftwareProgramKey <> "Unregistered version" Then optSurfer.Enabled = True
                optGrapher.Enabled = True
                fraStresses.Enabled = True
                fraDisplacements.Enabled = False
                fraTrajectories.Enabled = False

            Case "Trajectories"
                txtDelta.Text = "5"
                txtza.Enabled = True
                If State.SoftwareProgramKey <> "Unregistered version" Then optSurfer.Enabled = True
                ' Grapher is not offered for trajectories, and a checked Grapher choice moves to
                ' text output so no disabled option stays selected.
                optGrapher.Enabled = False
                If optGrapher.Checked Then optText.Checked = True
                fraStresses.Enabled = True
                fraDisplacements.Enabled = False
                fraTrajectories.Enabled = True

            Case "Displacements"
                txtDelta.Text = "10"
                ' Displacements disable z/a input and Surfer output, move a checked Surfer choice
                ' to text, and enable Grapher only for a registered key.
                txtza.Enabled = False
                optSurfer.Enabled = False
                If State.SoftwareProgramKey <> "Unregistered version" Then optGrapher.Enabled = True
                If optSurfer.Checked Then optText.Checked = True
                fraStresses.Enabled = False
                fraDisplacements.Enabled = True
                fraTrajectories.Enabled = False
        End Select


    End Function

End Class
