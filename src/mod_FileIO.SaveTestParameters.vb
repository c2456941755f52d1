' Writes every field of the shared Test record to a text file as one row per parameter, holding
' the value, a comma, a tab and an optional label. The method first opens or creates the file; in
' verbose mode the user may decline to create a missing file, and gblProcessCancelled reports that
' choice to callers. It then emits a fixed sequence of rows. The file is purely positional:
' section header rows and " ," placeholder rows keep each value at a set place, so adding,
' removing or reordering a row moves every value after it. Runtime errors go to ProcessError,
' whose result decides whether the save resumes or stops.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Module mod_FileIO

#Region "Export test parameters file"
    ''' <summary>
    ''' SaveFile is the full path that is written. Verbose turns on both the create-file prompt and
    ''' the closing confirmation; when it is False the method runs without any dialogs unless an
    ''' error occurs.
    ''' </summary>
    Public Sub SaveTestParameters(ByVal SaveFile As String, ByVal Verbose As Boolean)
        ' The writer starts as Nothing and stays Nothing if the user cancels or the open fails,
        ' which is what the error handler tests before resuming.
        Dim ProfileFile As System.IO.StreamWriter
        ' From here on any runtime error, including a failed open or a failed WriteLine, jumps to
        ' Err_Handler instead of propagating to the caller.
        On Error GoTo Err_Handler

        ' Clear the flag first so a cancel left over from an earlier call is not reported for this
        ' save; only the cancel branch below sets it True.
        gblProcessCancelled = False

        ' An existing file is opened with append set to False, so its old contents are discarded
        ' and replaced without asking, even in verbose mode.
        If My.Computer.FileSystem.FileExists(SaveFile) = True Then
            ProfileFile = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
        Else
            If Verbose = True Then
                ' Only a Cancel reply stops the save; any other result from DisplayMessage falls
                ' through and creates the file.
                If DisplayMessage(SaveFile & " not found. Create?", 1, " Attention") = MsgBoxResult.Cancel Then
                    ' Both assignments share one line. The writer is explicitly Nothing, so the
                    ' cancel check below must run before any WriteLine.
                    ProfileFile = Nothing : gblProcessCancelled = True
                Else
                    ProfileFile = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
                End If
            Else
                ' In non-verbose mode a missing file is created silently.
                ProfileFile = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
            End If
        End If

        ' Leave before writing when the user declined, because ProfileFile is Nothing on this path
        ' and the first WriteLine would raise an error into the handler.
        If gblProcessCancelled = True Then Exit Sub

        'column 1 - value, Column 2 Name
        ProfileFile.WriteLine(Test.DetailTitle & ",	 ")
        ' The detail rows carry a value but an empty label, so in this block only the row position
        ' identifies the value.
        ProfileFile.WriteLine(Test.DetailProject & ",	 ")
        ProfileFile.WriteLine(Test.DetailOperator & ",	 ")
        ' A row with a blank value and a blank label keeps the place of an unused slot so later
        ' rows stay in position.
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.DetailMaterial & ",	 ")
        ProfileFile.WriteLine(Test.DetailDate & ",	 ")
        ProfileFile.WriteLine(Test.DetailComments & ",	 ")
        ProfileFile.WriteLine(Test.DetailTemperature & ",	 ")
        ProfileFile.WriteLine(Test.DetailSpecimenReference & ",	 ")

        ' From here most rows carry a label after the tab. The labels are plain text that this
        ' method never checks against the field, so the row order alone decides which value is
        ' where. For example, a maximum of 50 is written as "50," then a tab then " Maximum".
        ProfileFile.WriteLine(Test.AcquisitionControlMethod & ",	 Title")
        ProfileFile.WriteLine(Test.AcquisitionStartDelay & ",	 Start delay ")
        ProfileFile.WriteLine(Test.AcquisitionInitialContactForce & ",	 Initial contact force")
        ProfileFile.WriteLine(Test.AcquisitionPreLoadTime & ",	 Initial contact time")
        ProfileFile.WriteLine(Test.AcquisitionProgression & ",	 Progression")
        ProfileFile.WriteLine(Test.AcquisitionNumberOfIncrements & ",	 Number of increments")
        ProfileFile.WriteLine(Test.AcquisitionMaximum & ",	 Maximum")
        ProfileFile.WriteLine(Test.AcquisitionDelta & ",	 Change in maximum")
        ProfileFile.WriteLine(Test.AcquisitionHoldAtMaximum & ",	 Hold at maximum")
        ProfileFile.WriteLine(Test.AcquisitionPointsAtMaximum & ",	 Points at maximum")
        ProfileFile.WriteLine(Test.AcquisitionHoldAtMinimum & ",	 Hold at minimum")
        ProfileFile.WriteLine(Test.AcquisitionPointsAtMinimum & ",	 Points at minimum")
        ProfileFile.WriteLine(Test.AcquisitionNumberOfDecrements & ",	 Number of decrements")
        ProfileFile.WriteLine(Test.AcquisitionPercentUnload & ",	 Percent unload")
        ' Int is applied to flag-style fields. If the field is Boolean, VB converts True to -1 and
        ' False to 0, so the file holds a number rather than the words True or False.
        ProfileFile.WriteLine(Int(Test.AcquisitionUnloadOnIncrements) & ",	 dPdh on increments")
        ProfileFile.WriteLine(Test.AcquisitionScriptFile & ",	 Script file")
        ProfileFile.WriteLine(Int(Test.AcquisitionDisableDepthSensorReset) & ",	 Disable depth sensor reset")
        ' A placeholder row separates the range-switch and load-rate rows from the earlier
        ' acquisition rows.
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.AcquisitionLoadRateMethod & ",	 Load rate method")
        ProfileFile.WriteLine(Test.AcquisitionLoadRateValue & ",	 Load rate value")
        ProfileFile.WriteLine(Int(Test.AcquisitionPreContact) & ",	 Acquisition precontact ")
        ProfileFile.WriteLine(Test.AcquisitionFReference & ",	 Force Reference position")
        ProfileFile.WriteLine(Int(Test.HighLoadOption) & ",	 High Load Option ")
        ProfileFile.WriteLine(Test.AcquisitionForceRangeSwitch & ",	 Force Range Switch")
        ProfileFile.WriteLine(Test.AcquisitionDepthRangeSwitch & ",	 Depth Range Switch ")
        ' A section header row still contains a comma, so it splits into the same two columns as a
        ' data row. The header text sits in the value column and the row of asterisks in the label
        ' column.
        ProfileFile.WriteLine("* Oscillatory Motion,***************************")
        ProfileFile.WriteLine(Test.OscillateWaveAmplitude & ",	 Amplitude")
        ProfileFile.WriteLine(Test.OscillateMaxFrequency & ",	 Frequency")
        ProfileFile.WriteLine(Test.OscillateWaveType & ",	 Wave type")
        ' This placeholder sits inside the oscillation block, so the three rows that follow keep
        ' their set positions.
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.OscillateScanAverages & ",	 Scan averages")
        ProfileFile.WriteLine(Test.OscillateMinFrequency & ",	 Minimum Frequency")
        ProfileFile.WriteLine(Test.OscillateResolution & ",	 Resolution")
        ProfileFile.WriteLine("* Scratch, **************************************")
        ' Two reserved rows come straight after the scratch header, before the first scratch
        ' value.
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.ScratchWearPasses & ",	 Number of wear passes")
        ProfileFile.WriteLine(Test.ScratchWearOffset & ",	 Wear track offset")
        ProfileFile.WriteLine(Test.ScratchVelocity & ",	 Scratch velocity")
        ProfileFile.WriteLine(Test.ScratchTraverse & ",	 Scratch traverse")
        ProfileFile.WriteLine(Test.ScratchDirection & ",	 Scratch direction")
        ProfileFile.WriteLine(Int(Test.ScratchEnable) & ",	 Enable scratch tester")
        ProfileFile.WriteLine(Int(Test.ScratchSlopeEnable) & ",	 Enable scratch Slope correction")
        ProfileFile.WriteLine(Test.ScratchSlope & ",	 Scratch slope")
        ProfileFile.WriteLine(Int(Test.ScratchPreScan) & ",	 Prescan of scratch")
        ProfileFile.WriteLine(Test.ScratchPreScratch & ",	 Pre-scratch length")

        ' Positioning rows mix numeric values, a map file path and Int-converted flags. A path
        ' that itself contains a comma would add an extra column to its row.
        ProfileFile.WriteLine("* Positioning, **********************************")
        ProfileFile.WriteLine(Test.PositionMethod & ",	 Position method")
        ProfileFile.WriteLine(Test.PositionPerLine & ",	 Indentations per line")
        ProfileFile.WriteLine(Test.PositionDirection & ",	 Position direction")
        ProfileFile.WriteLine(Test.PositionInterval & ",	 Position interval")
        ProfileFile.WriteLine(Test.PositionDelay & ",	 Position delay")
        ProfileFile.WriteLine(Test.PositionMapFile & ",	 Position map file")
        ProfileFile.WriteLine(Test.PositionOffsetX & ",	 Position offset X")
        ProfileFile.WriteLine(Test.PositionOffsetY & ",	 Position offset Y")
        ProfileFile.WriteLine(Test.PositionRecordedPosition & ",	 Recorded position")
        ProfileFile.WriteLine(Test.PositionRecordedDelta & ",	 Position delta")
        ProfileFile.WriteLine(Int(Test.PositionReturn) & ",	 Return to zero")
        ProfileFile.WriteLine(Int(Test.PositionAutoFind) & ",	 Auto-find surface")
        ProfileFile.WriteLine(Test.PositionOffsetAutoFind & ",	 Position offset - autofind")
        ProfileFile.WriteLine(Int(Test.PositionAutoScope) & ",	 Auto position to scope ")
        ProfileFile.WriteLine(Test.PositionZClearance & ",	 Z axis clearance for autofind")
        ' Creep fitting settings are stored in this results block alongside the specimen
        ' properties.
        ProfileFile.WriteLine("* Results,**************************************")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.SpecimenDensity & ",	 Density")
        ProfileFile.WriteLine(Test.SpecimenElasticModulus & ",	 Elastic modulus")
        ProfileFile.WriteLine(Test.SpecimenPoissonsRatio & ",	 Poisson's ratio")
        ProfileFile.WriteLine(Test.SpecimenHardness & ",	 Hardness")
        ProfileFile.WriteLine(Test.SpecimenLossModulus & ",	 Viscosity")
        ProfileFile.WriteLine(Test.SpecimenStrainIndex & ",	 Stain index")
        ProfileFile.WriteLine(Test.SpecimenFractureToughness & ",	 Fracture toughness")
        ProfileFile.WriteLine(Test.SpecimenResidualStress & ",	 Residual stress")
        ProfileFile.WriteLine(Test.CreepE1 & ",	 Creep E1")
        ProfileFile.WriteLine(Test.CreepE2 & ",	 Creep E2")
        ProfileFile.WriteLine(Test.CreepViscosity1 & ",	 Creep Viscosity1")
        ProfileFile.WriteLine(Test.CreepViscosity2 & ",	 Creep Viscosity2")
        ProfileFile.WriteLine(Test.CreepModel & ",	 Creep model")
        ProfileFile.WriteLine(Test.CreepRelax1 & ",	 Creep relax1")
        ProfileFile.WriteLine(Test.CreepRelax2 & ",	 Creep relax2")
        ProfileFile.WriteLine(Test.CreepRelax3 & ",	 Creep relax3")
        ProfileFile.WriteLine(Test.CreepRelax4 & ",	 Creep relax4")
        ProfileFile.WriteLine(Test.CreepTolerance & ",	 Creep convergence tolerance")
        ProfileFile.WriteLine(Test.CreepIterations & ",	 Creep iteration limit")
        ProfileFile.WriteLine(Test.CreepWeight & ",	 Creep weighting scheme")
        ProfileFile.WriteLine(Test.CreepDiscardPoints & ",	 Creep discard points")

        ' Three reserved rows separate the results block from the probe block.
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine("* Probe,****************************************")
        ProfileFile.WriteLine(Test.IndenterType & ",	 Indenter type")
        ProfileFile.WriteLine(Test.IndenterID & ",	 Indenter ID")
        ProfileFile.WriteLine(Test.AreaFunctionFile & ",	 Indenter calibration file")
        ProfileFile.WriteLine(Test.DynamicReferenceFile & ",	 Indenter reference file")
        ProfileFile.WriteLine(Test.IndenterAngle & ",	 Indenter angle")
        ProfileFile.WriteLine(Test.Indenter_Eta & ",	 Indenter e")
        ProfileFile.WriteLine(Test.Indenter_Beta & ",	 Indenter b")
        ProfileFile.WriteLine(Test.IndenterModulus & ",	 Indenter modulus")
        ProfileFile.WriteLine(Test.IndenterPoissonsRatio & ",	 Indenter poisson's ratio")
        ProfileFile.WriteLine(Test.IndenterFriction & ",	 Interfacial friction coefficient")
        ProfileFile.WriteLine(Test.PlateDiameter & ",	 Plate diameter")
        ProfileFile.WriteLine(Test.PlateGap & ",	 Plate gap")
        ' A single reserved row sits between the plate settings and the second indenter angle.
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.IndenterAngle2 & ",	 Indenter Angle2 (Knoop)")
        ProfileFile.WriteLine(Test.CantileverType & ",	 Cantilever type")
        ProfileFile.WriteLine(Test.CantileverLength & ",	 Cantilever length")
        ProfileFile.WriteLine(Test.CantileverWidth & ",	 Cantilever width")
        ProfileFile.WriteLine(Test.CantileverThickness & ",	 Cantilever thickness")
        ProfileFile.WriteLine(Test.ProbeGaugeFactorReal & ",	 Gauge factor (Real)")
        ProfileFile.WriteLine(Test.ProbeGaugeFactorImag & ",	 Gauge factor (Imag)")
        ProfileFile.WriteLine(Test.Indenter_B & ",	 Arbitrary profile B")
        ProfileFile.WriteLine(Test.Indenter_n & ",	 Arbitrary profile n")
        ProfileFile.WriteLine("* Analysis,*************************************")
        ProfileFile.WriteLine(" ,	 ")
        ' Each analysis correction is stored as a value row plus an Int-converted enable row.
        ' Placeholder rows separate the thermal drift, compliance, initial penetration and
        ' unloading groups.
        ProfileFile.WriteLine(Int(Test.Analysis_TDEnable) & ",	 Enable thermal drift correction correction")
        ProfileFile.WriteLine(Test.Analysis_TDLocation & ",	 Thermal drift location")
        ProfileFile.WriteLine(Test.Analysis_Cf & ",	 Frame compliance")
        ProfileFile.WriteLine(Int(Test.Analysis_CfEnable) & ",	 Enable compliance correction")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.Analysis_hiMethod & ",	 Initial penetration fitting method")
        ProfileFile.WriteLine(Test.Analysis_hiPoints & ",	 Number of points for fitting")
        ProfileFile.WriteLine(Int(Test.Analysis_hiEnable) & ",	 Enable initial penetration correction")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Test.Analysis_UnloadMethod & ",	 Unloading fitting method")
        ProfileFile.WriteLine(Test.Analysis_UnloadPercent & ",	 Number of points for fitting")
        ProfileFile.WriteLine(Test.Analysis_UnloadIndex & ",	 Index for power law fitting")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(Int(Test.Analysis_AonAiEnable) & ",	 Enable area correction")
        ProfileFile.WriteLine(Test.FEScriptFile & ",	 FE Script file")
        ProfileFile.WriteLine(Test.FEProbeType & ",	FE Probe type ")
        ProfileFile.WriteLine(Test.FEMaxLoad & ",	 FE Model PMax")
        ProfileFile.WriteLine(Test.FERExtent & ",	 FE Model R")
        ProfileFile.WriteLine(Test.FEZExtent & ",	 FE Model Z ")
        ProfileFile.WriteLine(Test.Analysis_Type & ",	 Static or dynamic analysis")
        ProfileFile.WriteLine(Test.Analysis_FrequencyBin & ",	 Frequency bin for unload analysis")
        ProfileFile.WriteLine(Int(Test.Analysis_Equalise) & ",	 Equalise dynamic results")
        ProfileFile.WriteLine(Test.Analysis_RlxA & ",	 Relaxation factor A")
        ProfileFile.WriteLine(Test.Analysis_Rlxm & ",	 Relaxation factor m")
        ProfileFile.WriteLine(Test.Analysis_Rlxhr & ",	 Relaxation factor hr")
        ProfileFile.WriteLine(Test.Analysis_Convergence & ",	 Convergence")
        ProfileFile.WriteLine(Int(Test.Analysis_Truncation) & ",	 Enable Truncation correction")
        ' This header and the AE header below begin with the section name instead of an asterisk;
        ' otherwise they follow the same two-column layout.
        ProfileFile.WriteLine("Wear,**********************************************")
        ProfileFile.WriteLine(Test.WearTraverse & ",	 Wear traverse")
        ProfileFile.WriteLine(Test.WearVelocity & ",	 Wear Velocity")
        ProfileFile.WriteLine(Test.WearPasses & ",	 Wear Passes")
        ProfileFile.WriteLine(Test.WearOffset & ",	 Wear Offset")
        ProfileFile.WriteLine(Int(Test.WearEnable) & ",	 Wear enable")
        ProfileFile.WriteLine("AE,**********************************************")
        ProfileFile.WriteLine(Int(Test.AcquisitionAEEnable) & ",	 AE enable")
        ProfileFile.WriteLine(Int(Test.AcquisitionAIEnable) & ",	 AI sensor")
        ProfileFile.WriteLine(Int(Test.AcquisitionTempEnable) & ",	 Temp sensor")
        ' The depth reference position is stored after the AE sensor flags rather than next to the
        ' force reference in the acquisition block.
        ProfileFile.WriteLine(Test.AcquisitionDReference & ",	 Depth Reference position")
        ' Ten trailing placeholder rows end the file after the last real value.
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ProfileFile.WriteLine(" ,	 ")
        ' Closing flushes the buffered rows to disk and releases the file; until then the file on
        ' disk may be incomplete.
        ProfileFile.Close()
        ' Clearing the reference means a later error check cannot mistake a closed writer for an
        ' open one.
        ProfileFile = Nothing
        ' The confirmation is shown only after Close succeeds, so in verbose mode it appears only
        ' when every row has been written.
        If Verbose Then DisplayMessage(SaveFile & " saved.", 0, "Attention")
        ' This exit keeps normal completion from falling through into the error handler.
        Exit Sub

Err_Handler:
        ' ProcessError's result picks the recovery. A result of 5 carries on with the statement
        ' after the one that failed, but when the file could not be opened there is no writer, so
        ' the save ends there. Any other result re-runs the failing statement, so an error that
        ' keeps recurring repeats until the handler returns 5.
        If ProcessError(Err.Number, Err.Description, Err.Source, "Test Parameters") = 5 Then
            ' With no writer there is nothing to resume into: the next statement would only raise
            ' another error on a Nothing reference.
            If ProfileFile Is Nothing Then Exit Sub
            Resume Next
        Else
            Resume 'Show message, ignore options
        End If
    End Sub
#End Region

End Module
