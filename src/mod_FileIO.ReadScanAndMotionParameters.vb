' Loads saved test settings into shared global state. ReadScanParameters loads a 2D array with
' ReadArray2FromFile, takes numbered ';' fields from its first cell into Test, then records the
' scan file and a matching log file name in State. ReadMotionParameters reads a text file one
' value per line into AxisParameters for axes 0 to 3. The file extension sets the layout: a .par
' file has no second gain set and no pan, velocity, joystick or polarity lines. A missing .ini
' file falls back to a .par file with the same base name, and a missing file sets
' gblProcessCancelled.
Option Strict Off
Option Explicit On

Imports System.IO
Imports NationalInstruments.DAQmx

Partial Module mod_FileIO

#Region "1  ReadScanParameters"
	''' <summary>
	''' Returns True only when the array loads; otherwise Test and State are left unchanged. Field
	''' numbers 1, 2, 9 and 10 of the first cell are not read.
	''' </summary>
	Public Function ReadScanParameters(ByVal ReadFile As String, ByRef ArrayName As Object(,), ByVal Verbose As Boolean) As Boolean
		'READ SCAN PARAMETERS
		
		Dim Success As Boolean
		
		Success = False
		If ReadArray2FromFile(ArrayName, ReadFile, False) Then
			Test.OscillateWaveType = ReadRecord(ArrayName(0, 0), 3, ";")
			' Val takes the leading numeric part of the text and gives 0 when there is none. For
			' example, "12abc" gives 12 and "abc" gives 0.
			Test.OscillateMaxFrequency = Val(ReadRecord(ArrayName(0, 0), 4, ";"))
			Test.OscillateWaveAmplitude = Val(ReadRecord(ArrayName(0, 0), 5, ";"))
			Test.OscillateMinFrequency = Val(ReadRecord(ArrayName(0, 0), 6, ";"))
			Test.OscillateResolution = Val(ReadRecord(ArrayName(0, 0), 7, ";"))
			Test.OscillateComment = ReadRecord(ArrayName(0, 0), 8, ";")
			Test.PlateGap = Val(ReadRecord(ArrayName(0, 0), 11, ";"))
			Test.PlateDiameter = Val(ReadRecord(ArrayName(0, 0), 12, ";"))
			Test.SpecimenDensity = Val(ReadRecord(ArrayName(0, 0), 13, ";"))
			Test.DetailTemperature = Val(ReadRecord(ArrayName(0, 0), 14, ";"))
			Test.AcquisitionControlMethod = ReadRecord(ArrayName(0, 0), 15, ";")
			Test.OscillateScanAverages = Val(ReadRecord(ArrayName(0, 0), 16, ";"))
			Test.AreaFunctionFile = ReadRecord(ArrayName(0, 0), 17, ";")
			Test.DynamicReferenceFile = ReadRecord(ArrayName(0, 0), 18, ";")
			Test.IndenterType = ReadRecord(ArrayName(0, 0), 19, ";")
			Test.ProbeGaugeFactorReal = Val(ReadRecord(ArrayName(0, 0), 20, ";"))
			Test.ProbeGaugeFactorImag = Val(ReadRecord(ArrayName(0, 0), 21, ";"))
			Test.AcquisitionFReference = ReadRecord(ArrayName(0, 0), 22, ";")
			Test.AcquisitionDReference = ReadRecord(ArrayName(0, 0), 23, ";")
			Test.OscillateScanDt = Val(ReadRecord(ArrayName(0, 0), 24, ";"))
			Test.OscillateTimeOfTest = ReadRecord(ArrayName(0, 0), 25, ";")
			Test.OscillateBatchTests = Val(ReadRecord(ArrayName(0, 0), 26, ";"))
			State.TestScanFile = ReadFile
			' The log file name is derived from the scan file just stored, so the two always name
			' the same test.
			State.TestLogFile = GetBaseName(State.TestScanFile, ".") & ".log"
			Success = True
		Else
			
		End If
		ReadScanParameters = Success
	End Function
#End Region

#Region "2  Read Motion Parameters from File"
	Public Sub ReadMotionParameters(ByVal ReadFile As String, ByVal Verbose As Boolean)
		'READ MOTION PARAMETERS
		'REFERENCE:	frmMotionSetup.ReadMotionParameters
		'			frmMOITControl.lblBrowseMotionParameterFile_Click
		'			frmMotionSetup.btnDeployParameters_Click
		'			mod_MotionControl.SetFeedback
		'			mod_MotionControl.RetreatInvasiveProbe
		
		On Error GoTo ErrHandler
		
		' Passed to ProcessError so the error report says which operation failed.
		Const catErrHandler As String = "reading motion parameters"
		
		Dim default_par_filename As String ' The generic motion parameter file is supplied with the application... I guess it should then be an INI file rather than a PAR file
		Dim MotionParameterFile As StreamReader
		Dim AxisCount As Short
		Dim AxisNumber As Integer
		Dim Comment As String
		
		default_par_filename = "Motion.par"
		Comment = ""
		
		' Reset on every call. From here on it is the "no usable file" flag for this sub, and it
		' stays visible to callers afterward.
		gblProcessCancelled = False
		If Not My.Computer.FileSystem.FileExists(ReadFile) Then
			' The extension test ignores case. For example, "C:\x\Motion.ini" becomes
			' "C:\x\Motion.par": Left keeps "C:\x\Motion." and "par" is appended.
			If UCase(Right(ReadFile, 3)) = "INI" Then
				default_par_filename = Left(ReadFile, Len(ReadFile) - 3) & "par"
				If My.Computer.FileSystem.FileExists(default_par_filename) Then
					ReadFile = default_par_filename
				Else
					gblProcessCancelled = True
				End If
			Else
				gblProcessCancelled = True
			End If
		End If
		
		If Not gblProcessCancelled Then
			
			' Opened only once a file is known to exist.
			MotionParameterFile = My.Computer.FileSystem.OpenTextFileReader(ReadFile)
			
			'Loop through the axes
			For AxisCount = 0 To 3
				
				' Each axis reads a fixed block of lines: 20 lines in a .par file and 30
				' otherwise. Reads and writes must stay in this exact order, or every later value
				' shifts onto the wrong field.
				AxisNumber = AxisCount
				
				With AxisParameters(AxisNumber)

                    .StageController = ReadRecord(MotionParameterFile.ReadLine, 1, ",")
                    ' PIO and STE are mapped to STP here, so the controller checks below see STP
                    ' for both.
                    If .StageController = "PIO" Then .StageController = "STP"
                    If .StageController = "STE" Then .StageController = "STP"

                    .kp = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.ki = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.kd = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.td = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.ILimit = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.rpsps = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.RPM = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					
					If UCase(Right(ReadFile, 3)) <> "PAR" Then
						.KP2 = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						.KI2 = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						.KD2 = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						.ILimit2 = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						.rpsps2 = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						.RPM2 = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					End If
					
					.elc = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.Pitch = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					
					.ActiveFeedback = False
					' These two lines are read and discarded only to keep the line count aligned.
					' ActiveFeedback is always False after loading, whatever the file holds.
					Comment = ReadRecord(MotionParameterFile.ReadLine, 1, ",")
					Comment = ReadRecord(MotionParameterFile.ReadLine, 1, ",")
					.Deadband = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					' Any deadband above 100 is replaced with 2.
					If .Deadband > 100 Then
						.Deadband = 2 'After this change occurred, still some had values in excess
					End If
					.Backlash = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.StepSize = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.StepWait = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.GearBoxRatio = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					.Stage = ReadRecord(MotionParameterFile.ReadLine, 1, ",")
					.Quadrature = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					
					' A quadrature above 4 becomes 1 for the FLEX-N, FLEX-J and STP controllers,
					' and 4 for all others.
					If .Quadrature > 4 Then
                        If .StageController = "FLEX-N" Or .StageController = "FLEX-J" _
                          Or .StageController = "STP" Or .StageController = "STE" Then
                            .Quadrature = 1
                        Else
                            .Quadrature = 4
                        End If
                    End If
                    ' Runs after quadrature is clamped, because CalculateStepSize uses that
                    ' clamped value. STP and STE axes keep the step size from the file.
                    If .StepSize > 1 Then
                        If Not (.StageController = "STE" Or .StageController = "STP") Then
                            .StepSize = CalculateStepSize(.Pitch, .elc, .GearBoxRatio, .Quadrature)
                        End If
                    End If
					
					.ServoTime = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
					If .ServoTime = 0 Then
						.ServoTime = 3 'Default to 0.3 s: The original default value was 0.1 s. Leaky conductor probe mode seems to need 0.3 s to allow output to settle
					End If
					
					' In non-.par files, a zero in the next three values is replaced by a default:
					' pan limit 1000, velocity factor 1, joystick deadband 0.2.
					If UCase(Right(ReadFile, 3)) <> "PAR" Then
						.AxisPanLimit = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						If .AxisPanLimit = 0 Then
							.AxisPanLimit = 1000 : 'mm
						End If
						.VelocityFactor = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						If .VelocityFactor = 0 Then
							.VelocityFactor = 1 : 'rpm/vdc
						End If
						.JoystickDeadband = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ","))
						If .JoystickDeadband = 0 Then
							.JoystickDeadband = 0.2
						End If
						.StagePolarity = Val(ReadRecord(MotionParameterFile.ReadLine, 1, ",")) 'ver 067
						' An NI controller always gets polarity -1, and a zero becomes 1, so
						' polarity is never 0 after loading. For .par files, polarity keeps
						' whatever value it had before.
						If .StageController = "NI" Then .StagePolarity = -1
						If .StagePolarity = 0 Then .StagePolarity = 1
					End If

                    ' True for any .par file. A .par file has no second gain set, so
                    ' the secondary gains copy the primary ones.
                    If UCase(Right(ReadFile, 3)) = "PAR" Then
                        .KP2 = .kp
                        .KI2 = .ki
                        .KD2 = .kd
                        .ILimit2 = .ILimit
                        .rpsps2 = .rpsps
                        .RPM2 = .RPM
                    End If

                End With
				
			Next AxisCount
			
			' Closed only on the normal path. The error handler below closes it on failure.
			MotionParameterFile.Close()
			MotionParameterFile = Nothing
			
		Else
			'Process was cancelled - no default file specified, no file browsed for
			If Verbose Then
				' The missing-file message is shown only when Verbose is set. Callers can still
				' detect the failure through gblProcessCancelled.
				DisplayMessage(ReadFile & "  not found.", 0, "Attention")
			End If
		End If 'Not gblProcessCancelled
		
		' Stops execution from falling through into the error handler.
		Exit Sub
		
ErrHandler: 
		
		' Any runtime error while reading lands here. Axes filled before the error keep their new
		' values, and later axes keep their old ones.
		ProcessError(Err.Number, Err.Description, Err.Source, catErrHandler)
		If Not MotionParameterFile Is Nothing Then
			MotionParameterFile.Close()
			MotionParameterFile = Nothing
		End If
		
	End Sub
	
#End Region

End Module
