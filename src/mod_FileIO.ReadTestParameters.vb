' Loads a test parameter file into the shared Test record, reading one value per line in a fixed
' order and passing each line to ReadRecord for item 1 with a comma delimiter. Names ending in PAR
' go to ReadUMISPARFile instead, and a missing file asks the user whether to create one through
' SaveTestParameters or cancel. Blank or older spellings are turned into defaults as each value is
' read. A file that ends before the trailing section gets zero or False defaults for the wear and
' extra acquisition settings. Unless the load was cancelled, State records the file path and a log
' file name derived from it, and gblProcessCancelled tells callers which outcome occurred.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Runtime.CompilerServices
Imports System.IO

Partial Module mod_FileIO

    ''' <summary>
    ''' Every value is found only by its position, so the read order here must match the order in
    ''' which the file was written; adding or removing a ReadLine shifts every later field onto the
    ''' wrong property.
    ''' </summary>
    Public Sub ReadTestParameters(ByRef ReadFile As String, ByVal Verbose As Boolean)
        ' STemp only takes lines that are read to advance the reader; its value is never used.
        Dim STemp As String
        Dim Inp As IO.StreamReader
        Dim Response As Integer
        Dim NewFile As String

        ' Cleared first so that a cancel from an earlier call can't carry over; only the "No"
        ' answer below sets it again.
        gblProcessCancelled = False
        If My.Computer.FileSystem.FileExists(ReadFile) = True Then


            ' Compares the last three characters in upper case, so "run.par" and "run.PAR" both go
            ' to the converter, as would any name that simply ends in those letters.
            If UCase$(Right(ReadFile, 3)) = "PAR" Then

                NewFile = "File convert to .tst format: " & ReadFile
                LogActivity(NewFile, False, False, False, State.LogTextColour)
                ' After conversion control still falls through to the indenter defaults and the
                ' State update below, the same as for a .tst file.
                Call ReadUMISPARFile(ReadFile)

            Else

                ' The reader is closed in the Finally block whether reading finishes or throws;
                ' there is no Catch here, so an unexpected error still leaves this method.
                Inp = My.Computer.FileSystem.OpenTextFileReader(ReadFile)
                Try

                '[Detail]
                Test.DetailTitle = ReadRecord(Inp.ReadLine, 1, ",")
                Test.DetailProject = ReadRecord(Inp.ReadLine, 1, ",")
                Test.DetailOperator = ReadRecord(Inp.ReadLine, 1, ",")
                ' This line is read only to keep the following Material line in step.
                STemp = ReadRecord(Inp.ReadLine, 1, ",")
                Test.DetailMaterial = ReadRecord(Inp.ReadLine, 1, ",")
                ' The line is consumed before the assignment runs, so if the text can't be
                ' converted the fallback still leaves the reader on the next field.
                Try
                    Test.DetailDate = ReadRecord(Inp.ReadLine, 1, ",")
                Catch
                    Test.DetailDate = Today
                End Try
                Test.DetailComments = ReadRecord(Inp.ReadLine, 1, ",")
                Test.DetailTemperature = ReadRecord(Inp.ReadLine, 1, ",")
                Test.DetailSpecimenReference = ReadRecord(Inp.ReadLine, 1, ",")

                '[Acquisition]
                Test.AcquisitionControlMethod = ReadRecord(Inp.ReadLine, 1, ",")
                ' An empty control method is treated as "Force".
                If Test.AcquisitionControlMethod = "" Then
                    Test.AcquisitionControlMethod = "Force"
                End If

                Test.AcquisitionStartDelay = ReadRecord(Inp.ReadLine, 1, ",")
                ' Val takes only the leading number and yields 0 for text that isn't numeric, so
                ' "12abc" gives 12 and an empty field gives 0 rather than an error.
                Test.AcquisitionInitialContactForce = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionPreLoadTime = ReadRecord(Inp.ReadLine, 1, ",")
                Test.AcquisitionProgression = ReadRecord(Inp.ReadLine, 1, ",")
                Test.AcquisitionNumberOfIncrements = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionMaximum = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionDelta = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionHoldAtMaximum = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionPointsAtMaximum = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionHoldAtMinimum = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionPointsAtMinimum = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionNumberOfDecrements = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionPercentUnload = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionUnloadOnIncrements = ReadRecord(Inp.ReadLine, 1, ",")
                Test.AcquisitionScriptFile = ReadRecord(Inp.ReadLine, 1, ",")
                Test.AcquisitionDisableDepthSensorReset = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")
                Test.AcquisitionLoadRateMethod = ReadRecord(Inp.ReadLine, 1, ",")
                Test.AcquisitionLoadRateValue = Val(ReadRecord(Inp.ReadLine, 1, ","))
                ' Same fallback pattern as the date: text that doesn't convert to a Boolean gives
                ' False, and the line has already been consumed.
                Try
                    Test.AcquisitionPreContact = ReadRecord(Inp.ReadLine, 1, ",")
                Catch
                    Test.AcquisitionPreContact = False
                End Try

                ' Maps the force reference to a single letter: "" or "Compression" becomes "C",
                ' "Tension" becomes "T", "Zero" becomes "Z", and any other value, such as an
                ' existing "T", is kept unchanged.
                Test.AcquisitionFReference = ReadRecord(Inp.ReadLine, 1, ",")
                If Test.AcquisitionFReference = "" Then
                    Test.AcquisitionFReference = "C"
                End If
                If Test.AcquisitionFReference = "Compression" Then
                    Test.AcquisitionFReference = "C"
                End If
                If Test.AcquisitionFReference = "Tension" Then
                    Test.AcquisitionFReference = "T"
                End If
                If Test.AcquisitionFReference = "Zero" Then
                    Test.AcquisitionFReference = "Z"
                End If

                Try
                    Test.HighLoadOption = ReadRecord(Inp.ReadLine, 1, ",")
                Catch
                    Test.HighLoadOption = False
                End Try
                ' Both range switches are read before either default is applied, so the two
                ' defaults never change the read position.
                Test.AcquisitionForceRangeSwitch = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.AcquisitionDepthRangeSwitch = Val(ReadRecord(Inp.ReadLine, 1, ","))
                ' A zero here also covers a blank or non-numeric field, since Val returns 0, and
                ' it falls back to the sensor's RangeMultiplierA.
                If Test.AcquisitionForceRangeSwitch = 0 Then
                    Test.AcquisitionForceRangeSwitch = ForceSensor.RangeMultiplierA
                End If
                If Test.AcquisitionDepthRangeSwitch = 0 Then
                    Test.AcquisitionDepthRangeSwitch = DepthSensor.RangeMultiplierA
                End If

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                Test.OscillateWaveAmplitude = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.OscillateMaxFrequency = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.OscillateWaveType = ReadRecord(Inp.ReadLine, 1, ",")
                ' Any wave type that begins with "Random", such as "Random noise", is shortened to
                ' just "Random".
                If Left(Test.OscillateWaveType, 6) = "Random" Then
                    Test.OscillateWaveType = "Random"

                End If

                ' This line between the wave type and the scan averages is read and discarded.
                STemp = ReadRecord(Inp.ReadLine, 1, ",")
                Test.OscillateScanAverages = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.OscillateMinFrequency = Val(ReadRecord(Inp.ReadLine, 1, ","))
                ' A minimum frequency of 0, including a blank field, becomes 1.
                If Test.OscillateMinFrequency = 0 Then
                    Test.OscillateMinFrequency = 1
                End If
                Test.OscillateResolution = Val(ReadRecord(Inp.ReadLine, 1, ","))

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                Test.ScratchWearPasses = Val(ReadRecord(Inp.ReadLine, 1, ","))
                ' Zero passes, including a blank field, becomes 1, so a scratch always has at
                ' least one pass.
                If Test.ScratchWearPasses = 0 Then
                    Test.ScratchWearPasses = 1
                End If
                Test.ScratchWearOffset = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.ScratchVelocity = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.ScratchTraverse = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.ScratchDirection = ReadRecord(Inp.ReadLine, 1, ",")
                Test.ScratchEnable = ReadRecord(Inp.ReadLine, 1, ",")
                ' The slope-enable, pre-scan and auto-find flags use the same pattern: a value
                ' that can't be converted gives False without losing the line.
                Try
                    Test.ScratchSlopeEnable = ReadRecord(Inp.ReadLine, 1, ",")
                Catch
                    Test.ScratchSlopeEnable = False
                End Try

                Test.ScratchSlope = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Try
                    Test.ScratchPreScan = ReadRecord(Inp.ReadLine, 1, ",")
                Catch
                    Test.ScratchPreScan = False
                End Try

                Test.ScratchPreScratch = Val(ReadRecord(Inp.ReadLine, 1, ","))

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                ' Positioning block: its numeric fields go through Val, so a blank entry becomes 0
                ' and is not rejected.
                Test.PositionMethod = ReadRecord(Inp.ReadLine, 1, ",")
                Test.PositionPerLine = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionDirection = ReadRecord(Inp.ReadLine, 1, ",")
                Test.PositionInterval = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionDelay = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionMapFile = ReadRecord(Inp.ReadLine, 1, ",")
                Test.PositionOffsetX = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionOffsetY = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionRecordedPosition = ReadRecord(Inp.ReadLine, 1, ",")
                Test.PositionRecordedDelta = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionReturn = ReadRecord(Inp.ReadLine, 1, ",")
                Try
                    Test.PositionAutoFind = ReadRecord(Inp.ReadLine, 1, ",")
                Catch
                    Test.PositionAutoFind = False
                End Try

                Test.PositionOffsetAutoFind = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionAutoScope = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PositionZClearance = Val(ReadRecord(Inp.ReadLine, 1, ","))

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                ' The specimen and creep values that follow are copied as read, with no defaults
                ' for zero.
                Test.SpecimenDensity = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.SpecimenElasticModulus = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.SpecimenPoissonsRatio = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.SpecimenHardness = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.SpecimenLossModulus = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.SpecimenStrainIndex = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.SpecimenFractureToughness = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.SpecimenResidualStress = Val(ReadRecord(Inp.ReadLine, 1, ","))

                Test.CreepE1 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepE2 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepViscosity1 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepViscosity2 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepModel = ReadRecord(Inp.ReadLine, 1, ",")
                Test.CreepRelax1 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepRelax2 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepRelax3 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepRelax4 = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepTolerance = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepIterations = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CreepWeight = ReadRecord(Inp.ReadLine, 1, ",")
                Test.CreepDiscardPoints = Val(ReadRecord(Inp.ReadLine, 1, ","))

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                Test.IndenterType = ReadRecord(Inp.ReadLine, 1, ",")
                ' "Spherical" is renamed to "Sphere"; any other indenter type is kept as written.
                If Test.IndenterType = "Spherical" Then
                    Test.IndenterType = "Sphere"
                End If
                Test.IndenterID = ReadRecord(Inp.ReadLine, 1, ",")
                Test.AreaFunctionFile = ReadRecord(Inp.ReadLine, 1, ",")
                Test.DynamicReferenceFile = ReadRecord(Inp.ReadLine, 1, ",")
                Test.IndenterAngle = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Indenter_Eta = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Indenter_Beta = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.IndenterModulus = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.IndenterPoissonsRatio = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.IndenterFriction = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PlateDiameter = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.PlateGap = Val(ReadRecord(Inp.ReadLine, 1, ","))

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                ' The second indenter angle comes after a discarded line and before the cantilever
                ' block.
                Test.IndenterAngle2 = Val(ReadRecord(Inp.ReadLine, 1, ","))

                Test.CantileverType = ReadRecord(Inp.ReadLine, 1, ",")
                Test.CantileverLength = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CantileverWidth = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.CantileverThickness = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.ProbeGaugeFactorReal = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.ProbeGaugeFactorImag = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Indenter_B = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Indenter_n = Val(ReadRecord(Inp.ReadLine, 1, ","))

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                Test.Analysis_TDEnable = ReadRecord(Inp.ReadLine, 1, ",")
                Test.Analysis_TDLocation = ReadRecord(Inp.ReadLine, 1, ",")
                Test.Analysis_Cf = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_CfEnable = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                Test.Analysis_hiMethod = ReadRecord(Inp.ReadLine, 1, ",")
                Test.Analysis_hiPoints = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_hiEnable = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                Test.Analysis_UnloadMethod = ReadRecord(Inp.ReadLine, 1, ",")
                Test.Analysis_UnloadPercent = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_UnloadIndex = Val(ReadRecord(Inp.ReadLine, 1, ","))

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                'line read and ignored
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                ' Read with Val, so this enable field holds a number rather than Boolean text.
                Test.Analysis_AonAiEnable = Val(ReadRecord(Inp.ReadLine, 1, ","))

                Test.FEScriptFile = ReadRecord(Inp.ReadLine, 1, ",")

                Test.FEProbeType = ReadRecord(Inp.ReadLine, 1, ",")
                Test.FEMaxLoad = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.FERExtent = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.FEZExtent = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_Type = ReadRecord(Inp.ReadLine, 1, ",")
                Test.Analysis_FrequencyBin = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_Equalise = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_RlxA = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_Rlxm = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_Rlxhr = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_Convergence = Val(ReadRecord(Inp.ReadLine, 1, ","))
                Test.Analysis_Truncation = Val(ReadRecord(Inp.ReadLine, 1, ","))
                ' The last line of the main block is read and discarded, which leaves the reader
                ' at the optional trailing section.
                STemp = ReadRecord(Inp.ReadLine, 1, ",")

                ' A file that ends here gives zero or False for the wear and acquisition settings
                ' and "C" for the depth reference, instead of reading past the end.
                If Inp.EndOfStream = True Then
                    Test.WearTraverse = 0
                    Test.WearVelocity = 0
                    Test.WearPasses = 0
                    Test.WearOffset = 0
                    Test.WearEnable = False
                    Test.AcquisitionAEEnable = False
                    Test.AcquisitionTempEnable = False
                    Test.AcquisitionDReference = "C"
                Else
                    '[Other]
                    Test.WearTraverse = Val(ReadRecord(Inp.ReadLine, 1, ","))
                    Test.WearVelocity = Val(ReadRecord(Inp.ReadLine, 1, ","))
                    Test.WearPasses = Val(ReadRecord(Inp.ReadLine, 1, ","))
                    Test.WearOffset = Val(ReadRecord(Inp.ReadLine, 1, ","))
                    ' WearEnable has no Try, so text that can't be converted to a Boolean raises
                    ' an error, which goes to the Finally block and leaves this method.
                    Test.WearEnable = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")

                    Try
                        Test.AcquisitionAEEnable = ReadRecord(Inp.ReadLine, 1, ",")

                    Catch
                        Test.AcquisitionAEEnable = False

                    End Try

                    Try
                        Test.AcquisitionAIEnable = ReadRecord(Inp.ReadLine, 1, ",")

                    Catch

                        Test.AcquisitionAIEnable = False

                    End Try

                    Try
                        Test.AcquisitionTempEnable = ReadRecord(Inp.ReadLine, 1, ",")

                    Catch
                        Test.AcquisitionTempEnable = False
                    End Try

                    Test.AcquisitionDReference = ReadRecord(Inp.ReadLine, 1, ",")
                    ' Only a value of exactly one space becomes "C"; any other text, including an
                    ' empty field, is stored as read.
                    If Test.AcquisitionDReference = " " Then
                        Test.AcquisitionDReference = "C"
                    End If

                    ' These ten lines are read and discarded; nothing is read after them.
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")
                    STemp = ReadRecord(Inp.ReadLine, 1, ",")

                End If


                Finally
                ' Runs on both normal and error exit, so the file handle is released before the
                ' exception reaches the caller.
                Inp.Close()
                Inp = Nothing
                End Try


            End If


            ' Set after either branch, so neither the .tst nor the PAR route supplies these two
            ' values from the file; both always end up as 100000.
            Test.IndenterYieldStress = 100000
            Test.IndenterHardness = 100000


        Else
            ' Chr(13) & Chr(10) places the question on a second line of the message.
            Response = DisplayMessage("Test parameter file does not exist." & Chr(13) & Chr(10) & "Do you wish to create one?", MsgBoxStyle.YesNo, "Error")
            If Response = MsgBoxResult.Yes Then
                ' Writes the current Test values to the missing path; nothing is read back, and
                ' because the cancel flag stays False, State then points at the new file.
                SaveTestParameters(ReadFile, False)
            Else
                ' Declining leaves Test unchanged and stops State from being switched to a file
                ' that doesn't exist.
                gblProcessCancelled = True
            End If

        End If

        ' When cancelled, the previous parameter and log file names are kept.
        If Not gblProcessCancelled Then
            State.TestParameterFile = ReadFile
            ' The log name is whatever GetBaseName returns for the path and ".", with ".log"
            ' added, so it follows whichever file was loaded or created.
            State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
        End If

    End Sub

End Module
