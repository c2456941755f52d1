' Sets up the indenter panel for the chosen indenter type and rebuilds the list and plot of test
' positions. Changing the combo box stores the text in Test.IndenterType and then calls
' CheckIndenterType. That routine shows one of four frames, resets the default beta and eta text,
' relabels the angle field and swaps the tip picture. CalculateLayoutArray reads the layout option
' buttons and text boxes and passes them to InitialiseMap. It then reads the shared garrLayout
' array and DurationOfTest to fill the time label, the txtMap listing and Plot0. Both routines do
' nothing while IsInitializing is set.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO.Ports
Imports NationalInstruments.DAQmx
Imports System.Timers
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form

    'Change the data displayed depending on the indenter type
    Private Sub CheckIndenterType()

        ' The old picture is kept so it can be disposed once replaced; an image loaded with
        ' Image.FromFile keeps its file locked and holds resources until disposed.
        Dim oldImage As System.Drawing.Image = imgIndenter.Image
        ' The match is on the exact combo text. Text that matches no case leaves every control,
        ' and the picture, as they were.
        Select Case (cmbIndenterType.Text)

            ' The angle field is relabelled as a radius in um, but its text is left as it was, so
            ' a value typed for an angled tip is now read as a radius.
            Case "Sphere"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Radius"
                lblIndenterUnits.Text = "um"

                ' Beta and eta are overwritten on every selection, so values the user typed are
                ' lost when the type changes.
                txtIndenter_Beta.Text = "1"
                txtIndenter_Eta.Text = "0.75"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/SphericalTip.jpg")

            Case "Cone"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Angle"
                lblIndenterUnits.Text = "deg"

                txtIndenter_Beta.Text = "1"
                txtIndenter_Eta.Text = "0.72"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                ' Cone has no picture of its own and reuses the spherical tip image.
                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/SphericalTip.jpg")

            Case "Power"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Angle"
                lblIndenterUnits.Text = "deg"

                txtIndenter_Beta.Text = "1"
                txtIndenter_Eta.Text = "0.72"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = True

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = True

                lblm.Visible = True
                ' m is 1 + 1/n, taken from the stored Test.Indenter_n rather than the text box.
                ' For example, n = 2 gives 1.5, shown as "m:1.5000". The zero check avoids
                ' dividing by zero, and "--" is shown instead.
                If (Test.Indenter_n <> 0) Then
                    lblm.Text = "m:" & VB6.Format((1 + (1 / Test.Indenter_n)), "###.0000")
                Else
                    lblm.Text = "--"
                End If

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/SphericalTip.jpg")

            Case "Berkovich"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Angle"
                lblIndenterUnits.Text = "deg"

                ' Berkovich, Vickers, Cube, Cube45 and Knoop overwrite the angle text with a fixed
                ' value. Sphere, Cone, Power, Punch and Pressure keep whatever was typed.
                txtIndenterAngle.Text = "65.3"

                txtIndenter_Beta.Text = "1.034"
                txtIndenter_Eta.Text = "0.75"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/BerkovichTip.jpg")

            Case "Vickers"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Angle"
                lblIndenterUnits.Text = "deg"

                txtIndenterAngle.Text = "68"

                txtIndenter_Beta.Text = "1.012"
                txtIndenter_Eta.Text = "0.75"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/VickersTip.jpg")

            Case "Cube"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Angle"
                lblIndenterUnits.Text = "deg"

                txtIndenterAngle.Text = "35.26"

                txtIndenter_Beta.Text = "1.034"
                txtIndenter_Eta.Text = "0.75"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/CubeTip.jpg")

            Case "Cube45"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Angle"
                lblIndenterUnits.Text = "deg"

                txtIndenterAngle.Text = "45"

                txtIndenter_Beta.Text = "1.034"
                txtIndenter_Eta.Text = "0.75"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/CubeTip.jpg")

            Case "Knoop"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Angle"
                lblIndenterUnits.Text = "deg"

                ' Knoop puts two comma-separated angles into the single angle box.
                txtIndenterAngle.Text = "86.25,65"

                txtIndenter_Beta.Text = "1.012"
                txtIndenter_Eta.Text = "0.75"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/VickersTip.jpg")

            Case "Punch"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Radius"
                lblIndenterUnits.Text = "um"

                txtIndenter_Beta.Text = "1"
                txtIndenter_Eta.Text = "1"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/PunchTip.jpg")

            Case "Pressure"
                fraIndenter.Visible = True
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenterAngle.Text = "Radius"
                lblIndenterUnits.Text = "um"

                ' Pressure is the one case that blanks the modulus and Poisson's ratio boxes.
                txtIndenterModulus.Text = ""
                txtIndenterPoissonsRatio.Text = ""

                txtIndenter_Beta.Text = "1"
                txtIndenter_Eta.Text = "1"

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/PunchTip.jpg")

            ' Other, Plate, Cantilever and Spring hide the indenter frame and show another frame.
            ' They leave the angle labels and the beta and eta text unchanged.
            Case "Other"
                fraIndenter.Visible = False
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = True

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/CantileverTip.jpg")

            Case "Plate"
                fraIndenter.Visible = False
                fraRheology.Visible = True
                fraCantilever.Visible = False
                fraProbe.Visible = False

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/PlateTip.jpg")

            Case "Cantilever"
                fraIndenter.Visible = False
                fraRheology.Visible = False
                fraCantilever.Visible = True
                fraProbe.Visible = False

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

                imgIndenter.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/CantileverTip.jpg")

            ' Spring loads no picture, so the previous image stays in place and the disposal check
            ' below skips it.
            Case "Spring"
                fraIndenter.Visible = False
                fraRheology.Visible = False
                fraCantilever.Visible = False
                fraProbe.Visible = True

                lblIndenter_B.Visible = False
                lblIndenter_n.Visible = False

                txtIndenter_B.Visible = False
                txtIndenter_n.Visible = False

                lblm.Visible = False

        End Select
        ' The old image is disposed only when a new one has replaced it. For Spring or unmatched
        ' text, oldImage is still the displayed image, and disposing it would break the picture
        ' box.
        If oldImage IsNot Nothing AndAlso oldImage IsNot imgIndenter.Image Then oldImage.Dispose()

    End Sub

    ''' <summary>
    ''' The new type is stored in Test first, then the panel is updated to match it.
    ''' </summary>
    Private Sub cmbIndenterType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbIndenterType.SelectedIndexChanged

        ' This skips the work while the form is being set up, when changing the selected index
        ' raises this event.
        If (IsInitializing) Then Exit Sub

        Test.IndenterType = cmbIndenterType.Text

        Call CheckIndenterType()

    End Sub

    ''' <summary>
    ''' Rebuilds the position layout from the layout controls. ShowPlot decides whether Plot0 is
    ''' redrawn, and the txtMap listing is refreshed either way.
    ''' </summary>
    Private Sub CalculateLayoutArray(ByVal ShowPlot As Boolean)

        If (IsInitializing) Then Exit Sub
        ' The layout is rebuilt only when the software activity is "Idle", so garrLayout and the
        ' displays are left alone while any other activity is running.
        If (State.SoftwareCurrentActivity <> "Idle") Then Exit Sub

        ' Map shows the map-file frame and hides the per-line, direction and interval controls,
        ' while Line and Area show them. If no option is checked, visibility is unchanged and
        ' InitialiseMap is not called.
        If (optMap.Checked = True) Then
            fraMapFile.Visible = True
            lblPositionPerLine.Visible = False
            txtPositionPerLine.Visible = False
            lblPositionDirection.Visible = False
            cmbPositionDirection.Visible = False
            lblPositionInterval.Visible = False
            txtPositionInterval.Visible = False
        End If
        If (optLine.Checked = True) Then
            fraMapFile.Visible = False
            lblPositionPerLine.Visible = True
            txtPositionPerLine.Visible = True
            lblPositionDirection.Visible = True
            cmbPositionDirection.Visible = True
            lblPositionInterval.Visible = True
            txtPositionInterval.Visible = True
        End If
        If (optArea.Checked = True) Then
            fraMapFile.Visible = False
            lblPositionPerLine.Visible = True
            txtPositionPerLine.Visible = True
            lblPositionDirection.Visible = True
            cmbPositionDirection.Visible = True
            lblPositionInterval.Visible = True
            txtPositionInterval.Visible = True
        End If

        'Calculate the Number of Map Positions
        If (optLine.Checked = True) Then
            ' Val reads the leading number of the text and gives 0 for empty or non-numeric text,
            ' so a blank box passes 0. The three calls differ only in the mode string; Map still
            ' receives the per-line, direction and interval values.
            Call InitialiseMap("Line", cmbPositionDirection.Text, CSng(Val(txtPositionPerLine.Text)), CSng(Val(txtPositionInterval.Text)), CSng(Val(txtAcquisitionMaximum.Text)), CSng(Val(txtAcquisitionDelta.Text)), Test.PositionMapFile)
        End If
        'check the area map extent
        If (optArea.Checked = True) Then
            Call InitialiseMap("Area", cmbPositionDirection.Text, CSng(Val(txtPositionPerLine.Text)), CSng(Val(txtPositionInterval.Text)), CSng(Val(txtAcquisitionMaximum.Text)), CSng(Val(txtAcquisitionDelta.Text)), Test.PositionMapFile)
        End If
        If (optMap.Checked = True) Then
            Call InitialiseMap("Map", cmbPositionDirection.Text, CSng(Val(txtPositionPerLine.Text)), CSng(Val(txtPositionInterval.Text)), CSng(Val(txtAcquisitionMaximum.Text)), CSng(Val(txtAcquisitionDelta.Text)), Test.PositionMapFile)
        End If

        lblEstimatedTimeForTest.Text = hms(DurationOfTest)

        'load the values into the map display
        txtMap.Text = ""
        ' Column 0 of garrLayout is treated as a header row. Its first field goes through
        ' ReadRecord with index 2 and separator ";", and the other five fields are joined with
        ' commas.
        txtMap.Text = ReadRecord(garrLayout(0, 0), 2, ";") + "," + garrLayout(1, 0) + "," + garrLayout(2, 0) + "," + garrLayout(3, 0) + "," + garrLayout(4, 0) + "," + garrLayout(5, 0) + vbCrLf

        Dim i As Integer
        ' Data starts at column 1, after the header. If the upper bound of the second dimension is
        ' 0, only the header line is written.
        For i = 1 To UBound(garrLayout, 2)

            ' The inner Format rounds each number and the outer "@" pattern pads it on the left to
            ' a fixed width, so the columns line up. For example, 3.14159 with "##0.00" gives
            ' "3.14", and "@@@@@@" turns that into "  3.14".
            txtMap.Text = txtMap.Text & VB6.Format(VB6.Format(garrLayout(0, i), "#0"), "@@@") & "," & VB6.Format(VB6.Format(garrLayout(1, i), "##0.0"), "@@@@@") & "," & VB6.Format(VB6.Format(garrLayout(2, i), "##0.0"), "@@@@@") & "," & VB6.Format(VB6.Format(garrLayout(3, i), "##0.00"), "@@@@@@") & "," & VB6.Format(VB6.Format(garrLayout(4, i), "##0.00"), "@@@@@@") & " ," & vbCrLf

        Next i

        'Plot the Test Positions
        ' ignore the indenter location if in surface finding mode
        If (Plot0.Visible = True) And (ShowPlot = True) And Not (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") Then
            ' Plot settings are reset to their defaults before the positions are loaded, so
            ' earlier plot settings do not carry over.
            Plot0.PlotSettingsDefault()

            ' The whole layout array goes to plot 0 with "X" and "Y" as the axes. ShowPlotData
            ' then draws it.
            Call PreparePlotData(0, garrLayout, "X", "Y", True, "All")
            Call ShowPlotData(0, True, True, True, True)
        End If

    End Sub

End Class
