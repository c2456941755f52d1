' Builds a projected load-displacement curve in garrReadData from the acquisition settings on the
' form, shows the projected maximum and can plot the curve. While the points are computed,
' Setup.InstrumentHardwareFitted is cleared and both sensors' VoltsFilteredZero are set to 0; they
' are put back at the end and in the error handler. Each appended column holds a segment label in
' row 0, force in row 7 and depth in row 8. Each point's paired value comes from the other
' sensor's ReadSensorValue. The function returns False only when an error is raised.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form

    Private Function CalculateLoadDisplacementCurve(ByVal ShowPlot As Boolean) As Boolean
        On Error GoTo ErrorHandler
        ' Set first, so the function returns True on every path except errors.
        CalculateLoadDisplacementCurve = True
        ' While the form is initializing or the software is busy, it returns True without changing
        ' the data.
        If IsInitializing Then Exit Function
        If State.SoftwareCurrentActivity <> "Idle" Then Exit Function
        Dim CurveControlValue As Single, ProjectedForce As Single
        Dim ProjectedDepth As Single
        Dim k As Integer
        Dim InstrumentHardwareFittedPrev As Boolean
        Dim DepthCorrectionPrev As Single, ForceCorrectionPrev As Single
        InstrumentHardwareFittedPrev = False
        CurveControlValue = 0
        ProjectedDepth = 0
        ' Both the maximum and the increment count must be nonzero; otherwise nothing is computed
        ' and the result is still True.
        If Val(txtAcquisitionMaximum.Text) <> 0 And Val(txtAcquisitionNumberOfIncrements.Text) <> 0 Then
            ' The previous hardware flag and zero voltages are saved so that both exit paths can
            ' restore them.
            If Setup.InstrumentHardwareFitted Then
                InstrumentHardwareFittedPrev = True
                Setup.InstrumentHardwareFitted = False
                ForceCorrectionPrev = ForceSensor.VoltsFilteredZero
                ForceSensor.VoltsFilteredZero = 0
                DepthCorrectionPrev = DepthSensor.VoltsFilteredZero
                DepthSensor.VoltsFilteredZero = 0
            Else
                InstrumentHardwareFittedPrev = False
            End If
            Dim index, CalculatedNumber As Integer
            ' The loop runs from 0 through N inclusive, so it makes N+1 passes. Pass 0 only builds
            ' the starting points.
            For CalculatedNumber = 0 To Val(txtAcquisitionNumberOfIncrements.Text)
                If CalculatedNumber = 0 Then
                    ' ReDim Preserve keeps only column 0, and every new point is appended after
                    ' it.
                    ReDim Preserve garrReadData(30, 0) '' delete content
                    ResetDataFileArray()

                    If Test.AcquisitionPreContact Then
                        ' Twenty pre-contact points ramp force up to the initial contact force.
                        ' For example, 1 mN gives 0.05, 0.10, and so on up to 1.0 mN.
                        For index = 1 To 20
                            ProjectedForce = Val(txtAcquisitionInitialContactForce.Text) * index / 20
                            ProjectedDepth = DepthSensor.ReadSensorValue("IC", ProjectedForce)
                            ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)
                            garrReadData(8, UBound(garrReadData, 2)) = ProjectedDepth
                            garrReadData(7, UBound(garrReadData, 2)) = ProjectedForce
                        Next index
                    End If
                    ProjectedForce = 0
                    ProjectedDepth = 0
                    ' An origin point with zero force and depth is appended next, with no label in
                    ' row 0.
                    ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)
                    garrReadData(8, UBound(garrReadData, 2)) = ProjectedDepth
                    garrReadData(7, UBound(garrReadData, 2)) = ProjectedForce
                Else
                    If CalculatedNumber <= Val(txtAcquisitionNumberOfIncrements.Text) Then
                        ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)
                        ' CurveControlValue is the fraction of the ramp from 0 to 1. With N=4 and
                        ' pass 2, linear gives 0.5, force control squares it to 0.25, and depth
                        ' control takes its square root, about 0.707.
                        If cmbAcquisitionProgression.Text = "Linear" Then
                            CurveControlValue = CalculatedNumber / Val(txtAcquisitionNumberOfIncrements.Text)
                        Else
                            If Test.AcquisitionControlMethod = "Force" Then
                                CurveControlValue = (CalculatedNumber / Val(txtAcquisitionNumberOfIncrements.Text)) ^ 2
                            Else
                                CurveControlValue = Sqrt(CalculatedNumber / Val(txtAcquisitionNumberOfIncrements.Text))
                            End If
                        End If
                        ' The last increment is labelled "Maximum", and the label is passed to
                        ' ReadSensorValue.
                        If CalculatedNumber = Val(txtAcquisitionNumberOfIncrements.Text) Then
                            garrReadData(0, UBound(garrReadData, 2)) = "Maximum"
                        Else
                            garrReadData(0, UBound(garrReadData, 2)) = "Loading"
                        End If
                        If cmbAcquisitionControlMethod.Text = "Force" Then
                            ' Force is interpolated between the initial contact force and the
                            ' maximum. With a maximum of 10, contact of 1 and a fraction of 0.5,
                            ' the force is 5.5 mN. ValueMaximum is overwritten on every increment,
                            ' so it holds the latest peak.
                            ProjectedForce = CurveControlValue * (Val(txtAcquisitionMaximum.Text) - Val(txtAcquisitionInitialContactForce.Text)) + Test.AcquisitionInitialContactForce
                            ForceSensor.ValueMaximum = ProjectedForce
                            ProjectedDepth = DepthSensor.ReadSensorValue(garrReadData(0, UBound(garrReadData, 2)), ProjectedForce)
                            DepthSensor.ValueMaximum = ProjectedDepth
                        End If
                        If cmbAcquisitionControlMethod.Text = "Depth" Then
                            ' Under depth control, depth scales from zero with no contact offset.
                            ProjectedDepth = CurveControlValue * Val(txtAcquisitionMaximum.Text)
                            DepthSensor.ValueMaximum = ProjectedDepth
                            ProjectedForce = ForceSensor.ReadSensorValue(garrReadData(0, UBound(garrReadData, 2)), ProjectedDepth)
                            ForceSensor.ValueMaximum = ProjectedForce
                        End If
                        garrReadData(8, UBound(garrReadData, 2)) = ProjectedDepth
                        garrReadData(7, UBound(garrReadData, 2)) = ProjectedForce
                    End If
                    ' Unloading follows every increment when the box is checked, and otherwise
                    ' only the final increment.
                    If (chkAcquisitionUnloadOnIncrements.Checked = True) Or (CalculatedNumber = Val(txtAcquisitionNumberOfIncrements.Text)) Then
                        For k = 1 To Val(txtAcquisitionNumberOfDecrements.Text)
                            ReDim Preserve garrReadData(30, UBound(garrReadData, 2) + 1)
                            Dim CurveControlValueDecrement As Single
                            ' With several decrements, the fraction steps linearly from 1 down to
                            ' PercentUnload/100. With 10% and 3 decrements, it gives 0.7, 0.4 and
                            ' 0.1. A single decrement goes straight to the percentage.
                            If Val(txtAcquisitionNumberOfDecrements.Text) > 1 Then
                                CurveControlValueDecrement = 1.0# - ((1.0# - Val(txtAcquisitionPercentUnload.Text) / 100) / Val(txtAcquisitionNumberOfDecrements.Text)) * k
                            Else
                                CurveControlValueDecrement = Val(txtAcquisitionPercentUnload.Text) / 100
                            End If
                            If cmbAcquisitionControlMethod.Text = "Force" Then
                                ' Unloading scales from the current peak in ValueMaximum, so each
                                ' unload returns from that increment's maximum.
                                ProjectedForce = CurveControlValueDecrement * (ForceSensor.ValueMaximum - Test.AcquisitionInitialContactForce) + Test.AcquisitionInitialContactForce
                                ProjectedDepth = DepthSensor.ReadSensorValue("Unloading", ProjectedForce)
                            End If
                            If cmbAcquisitionControlMethod.Text = "Depth" Then
                                ProjectedDepth = CurveControlValueDecrement * DepthSensor.ValueMaximum
                                ProjectedForce = ForceSensor.ReadSensorValue("Unloading", ProjectedDepth)
                            End If
                            garrReadData(0, UBound(garrReadData, 2)) = "Unloading"
                            garrReadData(8, UBound(garrReadData, 2)) = ProjectedDepth
                            garrReadData(7, UBound(garrReadData, 2)) = ProjectedForce
                        Next k
                    End If
                End If
            Next CalculatedNumber
            ' Restoring here puts hardware readings back to their zero offsets for later use.
            If InstrumentHardwareFittedPrev Then
                Setup.InstrumentHardwareFitted = True
                ForceSensor.VoltsFilteredZero = ForceCorrectionPrev
                DepthSensor.VoltsFilteredZero = DepthCorrectionPrev
            Else
                ProjectedForce = 0
                ProjectedDepth = 0
            End If
            ' The label shows the maximum of the dependent quantity: depth in um under force
            ' control, and force in mN otherwise.
            If cmbAcquisitionControlMethod.Text = "Force" Then
                lblMaxProjected.Text = VB6.Format(DepthSensor.ValueMaximum, "###0.000") & " um"
            Else
                lblMaxProjected.Text = VB6.Format(ForceSensor.ValueMaximum, "###0.000") & " mN"
            End If
            ' The curve is plotted only when the plot is visible, a plot was requested, and the
            ' indenter is not at "Surface" or "Gap". The axes run from zero to the projected
            ' maxima.
            If Plot0.Visible And ShowPlot And Not (State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap") Then
                Plot0.YAxisMax = ForceSensor.ValueMaximum
                Plot0.YAxisMin = 0
                Plot0.XAxisMax = DepthSensor.ValueMaximum
                Plot0.XAxisMin = 0
                PreparePlotData(0, garrReadData, "ht (um)", "P (mN)", True, "All")
                ShowPlotData(0, False, False, True, True)
            End If
        End If
        Exit Function
ErrorHandler:
        ' Any error restores the same saved state before returning False.
        If InstrumentHardwareFittedPrev Then
            Setup.InstrumentHardwareFitted = True
            ForceSensor.VoltsFilteredZero = ForceCorrectionPrev
            DepthSensor.VoltsFilteredZero = DepthCorrectionPrev
        Else
            ProjectedForce = 0
            ProjectedDepth = 0
        End If
        CalculateLoadDisplacementCurve = False
        Exit Function
    End Function

End Class
