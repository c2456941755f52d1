' Loads a parameter file into the fields of the shared Test object, reading one line per field in
' a fixed order and converting numeric fields with Val. Lines whose values are not kept are still
' read into s_dummy so that every later line lands on the right field. A few of those skipped
' values decide whether hold settings are cleared, and some fields are set to fixed values or
' adjusted after they are read. When loading succeeds, the path the caller passed is changed to
' end in "tst".
Partial Module mod_FileIO

    Public Sub ReadUMISPARFile(ByRef ReadFile As String)
        Dim ErrorMessages As Boolean
        Dim fNum As System.IO.StreamReader

        ' Any runtime error makes execution continue at the next statement, so a bad or missing
        ' line does not stop the read. The field it was meant to fill keeps whatever value the
        ' failed statement left, and reading goes on.
        On Error GoTo ReadErrorHandler

        Dim s_dummy As String = ""

        ' When the file is missing, no field of Test is changed and no line is read.
        If My.Computer.FileSystem.FileExists(ReadFile) Then
            fNum = My.Computer.FileSystem.OpenTextFileReader(ReadFile)

            ' Each ReadLine takes the next line of the file, so the order of these statements is
            ' the file format. Adding, removing or swapping any read shifts every field after it.
            With Test
                '************************************************************************
                '**                          Detail page
                '************************************************************************
                .DetailTitle = ReadRecord(fNum.ReadLine, 1, ",")
                .DetailProject = ReadRecord(fNum.ReadLine, 1, ",")        'RECORDID 000
                .DetailOperator = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 000
                ' This line is read only to move past it; its value is thrown away.
                s_dummy = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID!
                .DetailDate = ReadRecord(fNum.ReadLine, 1, ",")
                .DetailMaterial = ReadRecord(fNum.ReadLine, 1, ",")
                .DetailComments = ReadRecord(fNum.ReadLine, 1, ",")

                '************************************************************************
                '**                     Test Parameters page
                '************************************************************************
                .IndenterType = ReadRecord(fNum.ReadLine, 1, ",")        'RECORDID 123
                .IndenterID = ReadRecord(fNum.ReadLine, 1, ",")
                .AreaFunctionFile = ReadRecord(fNum.ReadLine, 1, ",")
                .AcquisitionStartDelay = ReadRecord(fNum.ReadLine, 1, ",")        'RECORDID 050
                s_dummy = Val(ReadRecord(fNum.ReadLine, 1, ","))      'RECORDID 051
                .IndenterAngle = Val(ReadRecord(fNum.ReadLine, 1, ","))
                s_dummy = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 201
                .PositionMethod = ReadRecord(fNum.ReadLine, 1, ",")
                ' A stored method of "Layout" is loaded as "Map".
                If Test.PositionMethod = "Layout" Then
                    Test.PositionMethod = "Map"
                End If
                .PositionMapFile = ReadRecord(fNum.ReadLine, 1, ",")
                .PositionReturn = (Val(ReadRecord(fNum.ReadLine, 1, ",")))
                ' This field is not read from the file and is always reset to False. No line is
                ' used, so the reads that follow stay aligned.
                Test.PositionAutoFind = False
                .PositionPerLine = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .PositionInterval = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .PositionDirection = ReadRecord(fNum.ReadLine, 1, ",")
                .AcquisitionControlMethod = ReadRecord(fNum.ReadLine, 1, ",")     'RECORDID 405
                .AcquisitionInitialContactForce = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .AcquisitionNumberOfIncrements = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .AcquisitionMaximum = Val(ReadRecord(fNum.ReadLine, 1, ","))
                s_dummy = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 410
                .AcquisitionDelta = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .AcquisitionProgression = ReadRecord(fNum.ReadLine, 1, ",")
                s_dummy = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 420
                .AcquisitionPercentUnload = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .AcquisitionNumberOfDecrements = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .AcquisitionUnloadOnIncrements = (Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 425 31 - Cinit not in UMIS structure?
                .AcquisitionLoadRateMethod = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 217      'RECORDID 432
                .AcquisitionLoadRateValue = Val(ReadRecord(fNum.ReadLine, 1, ","))      'RECORDID 214
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 500 - Data to export yes or no
                s_dummy = Val(ReadRecord(fNum.ReadLine, 1, ","))      'RECORDID 34
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 502 - Mapping during initial approach
                s_dummy = Val(ReadRecord(fNum.ReadLine, 1, ","))      'RECORDID 364
                ' The flag is stored in s_dummy as "True" or "False" and is tested again once the
                ' two hold values below have been read. The flag must not be overwritten before
                ' that test.
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 365 - Hold at maximum
                .AcquisitionHoldAtMaximum = Val(ReadRecord(fNum.ReadLine, 1, ","))      'RECORDID 366
                .AcquisitionPointsAtMaximum = Val(ReadRecord(fNum.ReadLine, 1, ","))
                ' In a one-line If, both statements joined by the colon belong to the Then part.
                ' For example, a flag line of 0 gives s_dummy = "False", so the hold time and the
                ' point count are both set to 0, whatever the file held.
                If Not CBool(s_dummy) Then _
                    .AcquisitionHoldAtMaximum = 0 : Test.AcquisitionPointsAtMaximum = 0
                ' This flag works like the one above, but it controls the hold settings at the
                ' minimum.
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 368
                .AcquisitionHoldAtMinimum = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .AcquisitionPointsAtMinimum = Val(ReadRecord(fNum.ReadLine, 1, ","))
                If Not CBool(s_dummy) Then _
                    .AcquisitionHoldAtMinimum = 0 : Test.AcquisitionPointsAtMinimum = 0
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 102
                s_dummy = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 1800
                .Analysis_hiEnable = (Val(ReadRecord(fNum.ReadLine, 1, ",")))
                .Analysis_hiPoints = Val(ReadRecord(fNum.ReadLine, 1, ","))     'RECORDID 1801
                .Analysis_CfEnable = (Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 1802
                .Analysis_Cf = Val(ReadRecord(fNum.ReadLine, 1, ","))     'RECORDID 1803
                .Analysis_AonAiEnable = (Val(ReadRecord(fNum.ReadLine, 1, ",")))
                .Analysis_UnloadPercent = Val(ReadRecord(fNum.ReadLine, 1, ","))
                ' The stored value is turned into a percentage of the decrement count read
                ' earlier, and the fraction is dropped. For example, 5 with 10 decrements gives
                ' Int(0.5 * 100) = 50. This step must come after AcquisitionNumberOfDecrements has
                ' been read.
                Test.Analysis_UnloadPercent = Int((Test.Analysis_UnloadPercent / Test.AcquisitionNumberOfDecrements) * 100)
                .Analysis_UnloadMethod = ReadRecord(fNum.ReadLine, 1, ",")
                .Indenter_Eta = Val(ReadRecord(fNum.ReadLine, 1, ","))     'RECORDID 2520
                .SpecimenElasticModulus = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .SpecimenPoissonsRatio = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .SpecimenStrainIndex = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .SpecimenHardness = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .IndenterModulus = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .IndenterPoissonsRatio = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .Indenter_Beta = Val(ReadRecord(fNum.ReadLine, 1, ","))
                ' A numeric line is read here and thrown away, so that the second angle comes from
                ' the next line.
                s_dummy = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .IndenterAngle2 = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'RECORDID 102- Angle 2
                .AcquisitionScriptFile = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID -901
                .ScratchDirection = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 902
                .ScratchVelocity = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .ScratchEnable = (Val(ReadRecord(fNum.ReadLine, 1, ",")))
                .ScratchTraverse = Val(ReadRecord(fNum.ReadLine, 1, ","))     'RECORDID 900
                .PositionOffsetX = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'RECORDID 907
                .PositionOffsetY = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'RECORDID 908
                s_dummy = ReadRecord(fNum.ReadLine, 1, ",")     'RECORDID 912
                .Analysis_hiMethod = ReadRecord(fNum.ReadLine, 1, ",")
                .OscillateMaxFrequency = Val(ReadRecord(fNum.ReadLine, 1, ","))      'RECORDID 1029
                s_dummy = Val(ReadRecord(fNum.ReadLine, 1, ","))       'RECORDID 1010
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 1304
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 2375
                s_dummy = ReadRecord(fNum.ReadLine, 1, ",")      'RECORDID 2376
                .PositionRecordedPosition = ReadRecord(fNum.ReadLine, 1, ",")  'RECORDID 215
                .PositionRecordedDelta = Val(ReadRecord(fNum.ReadLine, 1, ","))   'RECORDID 216
                .AcquisitionDisableDepthSensorReset = (Val(ReadRecord(fNum.ReadLine, 1, ",")))   'RECORDID 435 disable depth sensor reset
                .AcquisitionPreLoadTime = ReadRecord(fNum.ReadLine, 1, ",")  'RECORDID 206
                ' An empty pre-load time is replaced by "00:00:00".
                If Test.AcquisitionPreLoadTime = "" Then Test.AcquisitionPreLoadTime = "00:00:00"
                .CreepE1 = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepE2 = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepViscosity1 = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'RECORDID 816
                .CreepModel = ReadRecord(fNum.ReadLine, 1, ",")
                s_dummy = CBool(Val(ReadRecord(fNum.ReadLine, 1, ",")))     'RECORDID 818 Secondary Viscosity
                .CreepViscosity2 = (Val(ReadRecord(fNum.ReadLine, 1, ",")))   'RECORDID 819
                .CreepRelax1 = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepRelax2 = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepRelax3 = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepRelax4 = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepIterations = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepTolerance = Val(ReadRecord(fNum.ReadLine, 1, ","))
                .CreepWeight = ReadRecord(fNum.ReadLine, 1, ",")
                ' Both reference settings are always set to "C" rather than read, so they use no
                ' lines of the file.
                .AcquisitionFReference = "C" 'RECORDID 50- force reference
                .AcquisitionDReference = "C" 'RECORDID 51  - disp reference
            End With

            ' Closing here also runs after errors that were skipped inside the With block, because
            ' execution resumes at the next statement.
            fNum.Close()
            fNum = Nothing
            ' Because ReadFile is passed ByRef, the caller gets back the new name: the last three
            ' characters are replaced, so "run1.par" becomes "run1.tst". This only gives the
            ' intended result when the path ends in a three-character extension.
            ReadFile = Mid$(ReadFile, 1, Len(ReadFile) - 3) + "tst"
        Else
            ' ErrorMessages is a local that is never assigned in this method, so it keeps its
            ' default of False.
            If ErrorMessages Then
                DisplayMessage("File does not exist " & ReadFile, 0, "Attention")
            End If
        End If

        Exit Sub

' Resume Next goes back to the statement after the one that failed. No message is shown and
' nothing is logged.
ReadErrorHandler:
        Resume Next
    End Sub

End Module
