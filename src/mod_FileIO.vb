Option Strict Off
Option Explicit On

Imports IBIS2.mod_Global
Imports IBIS2.mod_Utilities
Partial Module mod_FileIO
    
    ''' <summary>
    ''' Fills the global Setup and sensor and actuator records from a setup file with one value per
    ''' line, in a fixed order. Missing or out-of-range values are then replaced with defaults. When
    ''' the file exists, gblProcessCancelled is not changed here.
    ''' </summary>
    Public Sub ReadInstrumentParameters(ByVal ReadFile As String, ByVal Verbose As Boolean)
		'read in instrument parameters
		
		Dim sngVersion As String = ""
		Dim fNum As System.IO.StreamReader
		Dim strDelimiter As String
		Dim strMessage As String
		Dim strInput As String
		
		If My.Computer.FileSystem.FileExists(ReadFile) Then

            ' Records are positional: each ReadLine takes the next line and ReadRecord keeps its
            ' first comma-separated field. Every line is read in the order the file was written,
            ' including discarded ones, so adding, removing or reordering a read shifts every
            ' later field onto the wrong property.
            fNum = My.Computer.FileSystem.OpenTextFileReader(ReadFile)
            Try
            Setup.InstrumentOwner = ReadRecord(fNum.ReadLine, 1, ",")
            ''''''''''''''''''''''''''''''''''''''
            'Instrument description block
            ''''''''''''''''''''''''''''''''''''''
            Setup.InstrumentHardwareFitted = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.InstrumentAdvancedUser = ReadRecord(fNum.ReadLine, 1, ",")
            ' Val reads the leading number and stops at the first character it cannot parse, so
            ' "1.5x" gives 1.5 and "x" gives 0. The zero checks below rely on this to spot missing
            ' numeric records.
            Setup.TimingFactor = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-------------Replaces zoom parameter
            Setup.CustomerNumber = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.InstrumentAutoAnalyse = ReadRecord(fNum.ReadLine, 1, ",")
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '------------Replaces (obsolete) version number, used for reading older files
            ''''''''''''''''''''''''''''''''''''''
            'Software info block
            ''''''''''''''''''''''''''''''''''''''
            Setup.SoftwareVersion = ReadRecord(fNum.ReadLine, 1, ",") '------Overrides version loaded from setup file
            Setup.SoftwareBuildDate = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.SoftwareDataFolder = ReadRecord(fNum.ReadLine, 1, ",") '------Path for user data folder for selected customer
            Setup.SoftwareAreaFolder = ReadRecord(fNum.ReadLine, 1, ",") '------Path for Area data folder for selected customer
            Setup.SoftwareLastFile = ReadRecord(fNum.ReadLine, 1, ",") '-----Most recent data file created
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '------------Replaces (obsolete) version number, used for reading older files
            Setup.SoftwareLanguage = ReadRecord(fNum.ReadLine, 1, ",")
            ' Any value other than the two accepted ones, including an empty record, becomes
            ' "VB6".
            If Not (Setup.SoftwareLanguage = "VB6" Or Setup.SoftwareLanguage = "VB2008") Then
                Setup.SoftwareLanguage = "VB6"
            End If
            Setup.SoftwareNumberSessions = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Number of times software has been opened
            ' ReadLine runs as the argument before ReadRecord is called, so the line is consumed
            ' even when the Catch runs. A fallback here never realigns later records; it only
            ' replaces this one value.
            Try 'not before v3.3c
                Setup.SoftwareDateLastUsed = ReadRecord(fNum.ReadLine, 1, ",")
            Catch
                Setup.SoftwareDateLastUsed = Today
            End Try
            Setup.SoftwareMaintenance = ReadRecord(fNum.ReadLine, 1, ",")
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '------------Replaces (obsolete) version number, used for reading older files
            Setup.SoftwareApplication = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.SoftwareCleanExit = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.SoftwareLicence = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.SoftwareUserDetails = ReadRecord(fNum.ReadLine, 1, ",")
            ' Val gives 0 for empty or non-numeric text, so those read as False. Any non-zero
            ' number reads as True.
            Setup.SoftwareRelativePaths = Val(ReadRecord(fNum.ReadLine, 1, ",")) <> 0
            
            ''''''''''''''''''''''''''''''''''''''
            'Force/Strain Sensor info block
            ''''''''''''''''''''''''''''''''''''''
            ForceSensor.SensorID = ReadRecord(fNum.ReadLine, 1, ",")
            ForceSensor.SensorRange = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Nominal default range of force sensor
            ForceSensor.Stability = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Short term random noise/baseline instability on sensor output
            ForceSensor.Compliance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Estimated maximum deflection of sensor due to compliance effects in response to applied force
            ForceSensor.FilterOn = ReadRecord(fNum.ReadLine, 1, ",") '------Hardware filtering flag - must be TRUE for force/strain sensor for dynamic calibration
            ForceSensor.RangeCalFactor_A = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----For dynamic calibration, potential hysteresis caused by hardware filter correction
            ForceSensor.RangeCalFactor_B = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----For static and dynamic calibration, alternate force sensor calibration due to sensor non-linearity
            ForceSensor.OffsetKP = ReadRecord(fNum.ReadLine, 1, ",") '------------Reset in mod_IO.AssignKPValues
            ForceSensor.TareTolerance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '--Tolerance (Volts) within which tare position is accepted (used in Calibrate force)
            Actuator.ComparatorTolerance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Tolerance (Volts) within which to achieve force required (used in Calibrate force)
            ForceSensor.RangeCalFactor_C = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----For static calibration, potential hysteresis due to sensor strain history
            
            ''''''''''''''''''''''''''''''''''''''
            'Displacement sensor info block
            ''''''''''''''''''''''''''''''''''''''
            DepthSensor.SensorID = ReadRecord(fNum.ReadLine, 1, ",")
            DepthSensor.SensorRange = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Nominal default range of displacement sensor
            DepthSensor.Stability = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Short term random noise/baseline instability on sensor output
            DepthSensor.Compliance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Estimated maximum deflection of sensor due to compliance effects in response to applied force
            DepthSensor.FilterOn = ReadRecord(fNum.ReadLine, 1, ",") '----------Hardware filtering flag - TRUE for displacement sensor for dynamic calibration
            DepthSensor.RangeCalFactor_A = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----For dynamic calibration, potential hysteresis caused by hardware filter correction
            DepthSensor.RangeCalFactor_B = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----For static and dynamic calibration, alternate force sensor calibration due to sensor non-linearity
            DepthSensor.OffsetKP = ReadRecord(fNum.ReadLine, 1, ",")
            DepthSensor.TareTolerance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '--Tolerance (Volts) within which tare position is accepted (used in Calibrate displacement)
            
            ''''''''''''''''''''''''''''''''''''''
            'Auxiliary input metrology channel info block
            ''''''''''''''''''''''''''''''''''''''
            AISensor.ChannelFiltered = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----AI channel connected to Depth conditioning amplifier monitor (default = 0)
            AISensor.RangeCalFactor_A = Val(ReadRecord(fNum.ReadLine, 1, ",")) '---Change in apparent sensor length due to spring compression - loaded from user input (mm)
            AISensor.SensorRange = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Nominal default range of metrology sensor
            
            Setup.IOBrand = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.IORefVolts = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Reference input (input to DAC outputs, Volts)- set by hardware adjustment or software gain
            Setup.IOPowerLineFrequency = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Frequency of input power line in Hz
            Try 'not before v4.4f
                AISensor.SensorInstalled = ReadRecord(fNum.ReadLine, 1, ",") '----Flag indicates whether metrology sensor is installed in instrument
            Catch
                AISensor.SensorInstalled = False
            End Try
            Setup.IODacType = ReadRecord(fNum.ReadLine, 1, ",") '----Indicates type and number of DACs supported
            Setup.SensorSettlingTime = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Time delay between stepping between scans (Seconds)
            
            ''''''''''''''''''''''''''''''''''''''
            'Temperature sensor info block
            ''''''''''''''''''''''''''''''''''''''
            Try 'not before 3.3e
                TempSensor.SensorInstalled = ReadRecord(fNum.ReadLine, 1, ",") '-----Flag records whether temperature sensor is connected or not
            Catch
                TempSensor.SensorInstalled = False
            End Try
            ForceSensor.ContactTolerance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Tolerance (Volts) within which change in sensor value implies contact
            Setup.ContactBufferSize = Val(ReadRecord(fNum.ReadLine, 1, ",")) '--Number of samples used to determine contact point for each sensor
            TempSensor.ChannelFiltered = Val(ReadRecord(fNum.ReadLine, 1, ",")) '--AI channel connected to Temperature sensor
            TempSensor.RangeCalFactor_A = Val(ReadRecord(fNum.ReadLine, 1, ",")) '------Master calibration value used to normalise gain on sensor
            Setup.ContactBufferAdjustmentFactor = Val(ReadRecord(fNum.ReadLine, 1, ","))
            Actuator.ComparatorTimeBase = Val(ReadRecord(fNum.ReadLine, 1, ","))
            
            ''''''''''''''''''''''''''''''''''''''
            'Function generator parameters block
            ''''''''''''''''''''''''''''''''''''''
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '-----Not used by software but needed for consistent addressing of records in setup file
            Setup.WaveDefaultType = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WaveDefaultFrequency = Val(ReadRecord(fNum.ReadLine, 1, ","))
            Setup.WaveDefaultAmplitude = Val(ReadRecord(fNum.ReadLine, 1, ","))
            Setup.ScanOptionFiltered = Val(ReadRecord(fNum.ReadLine, 1, ",")) <> 0
            Setup.WaveDiscriminator = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Mean force discriminator below which software will ignore force waves
            ''''''''''''''''''''''''''''''''''''''
            'Scheduler block
            ''''''''''''''''''''''''''''''''''''''
            Setup.RefIdent = ReadRecord(fNum.ReadLine, 1, ",")
            ' Both of these lines are discarded, but they must still be read to keep record
            ' positions fixed.
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '------Used only for reading older setup file format
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '------Used only for reading older setup file format
            Setup.StabilityForce = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Value below which force channel becomes unstable (deprecated)
            Setup.TareOnContact = Val(ReadRecord(fNum.ReadLine, 1, ",")) <> 0 'forces an automatic ZeroLoad when sensing has finished
            
            ''''''''''''''''''''''''''''''''''''''
            'Wave parameters block
            ''''''''''''''''''''''''''''''''''''''
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '-----Used only for reading older setup file format
            DepthSensor.VoltsSurface = Val(ReadRecord(fNum.ReadLine, 1, ",")) '--Depth sensor voltage to reference surface level
            Setup.DefaultBatchDelay = ReadRecord(fNum.ReadLine, 1, ",") '---Delay between dips of a multi-dip data file (minutes)
            DepthSensor.SensorReference = ReadRecord(fNum.ReadLine, 1, ",")
            
            ''''''''''''''''''''''''''''''''''''''
            'Stage information block
            ''''''''''''''''''''''''''''''''''''''
            Setup.StageWorkingDistance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Gap between force and depth sensors when stage is at working distance
            Setup.StageAutoFindSafetyLimit = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Default position of force sensor in autofind routine
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '-----Used only for reading older setup file format
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '-----Used only for reading older setup file format
            Setup.StageTiming = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Used only for reading older setup file format
            Setup.StageLocation = ReadRecord(fNum.ReadLine, 1, ",") '--------Describes stage motor arrangement and direction of movement
            Setup.StageIgnoreLimits = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----If true, stage movements outside the working range will be allowed
            Setup.StageScopeSpacingX = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----X Pitch between scope test locations
            Setup.StageScopeSpacingY = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Y Pitch between scope test locations
            Setup.StageAFMSpacingX = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----X Pitch between AFM test locations
            Setup.StageAFMSpacingY = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Y Pitch between AFM test locations
            sngVersion = ReadRecord(fNum.ReadLine, 1, ",") '-----Used only for reading older setup file format
            Setup.StageIgnorePanic = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Flag indicates status of panic stop
            Setup.HeadPosition = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.StageAutoFindStep = ReadRecord(fNum.ReadLine, 1, ",")
            ForceSensor.CollisionSensitivity = ReadRecord(fNum.ReadLine, 1, ",")
            Try 'not before 3.3c
                Setup.StageContactCompliance = ReadRecord(fNum.ReadLine, 1, ",")
            Catch
                Setup.StageContactCompliance = 10
            End Try
            
            ''''''''''''''''''''''''''''''''''''''
            'Calibrator information block
            ''''''''''''''''''''''''''''''''''''''
            Setup.SerialPort = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.SerialPortSettings = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.CalibratorType = ReadRecord(fNum.ReadLine, 1, ",") '-----Identifies calibrator type
            Setup.CalibratorMassCal = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Assumes 1 Gram load
            ' Zero here covers both a stored zero and an empty or non-numeric record, because Val
            ' returns 0 for both.
            If Setup.CalibratorMassCal = 0 Then
                Setup.CalibratorMassCal = 9.81
            End If
            Setup.CalibratorDepthCal = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Assumes 1m displacement of stage
            Setup.CalibratorForceCal = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Assumes 1m displacement of stage
            
            ''''''''''''''''''''''''''''''''''''''
            'Finite element info block
            ''''''''''''''''''''''''''''''''''''''
            Setup.FEDisplacementTolerance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '--Tolerance on Euclidian norm below which solution to nonlinear problem is deemed to have converged
            Setup.FEResidualTolerance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '---Tolerance on Euclidian norm of the residual below which solution is deemed to have converged
            Setup.FEMaximumIterations = Val(ReadRecord(fNum.ReadLine, 1, ",")) '---Maximum number of iterations in solution algorithm before convergence is deemed to have failed
            Setup.FEZipTolerance = Val(ReadRecord(fNum.ReadLine, 1, ",")) '--Largest element pivot tolerance below which FE matrix solution is deemed to be a
            Setup.FEProgram = ReadRecord(fNum.ReadLine, 1, ",")
            
            strInput = ReadRecord(fNum.ReadLine, 1, ",")
            OptionSensor.RangeMultiplierB = Val(ReadRecord(fNum.ReadLine, 1, ","))
            OptionSensor.Stiffness = Val(ReadRecord(fNum.ReadLine, 1, ","))
            OptionSensor.PresentRangeSwitch = Val(ReadRecord(fNum.ReadLine, 1, ","))
            OptionSensor.SensorInstalled = Val(ReadRecord(fNum.ReadLine, 1, ","))
            OptionSensor.ChannelAmpGain = Val(ReadRecord(fNum.ReadLine, 1, ","))
            OptionSensor.SensorRange = Val(ReadRecord(fNum.ReadLine, 1, ","))
            OptionSensor.Compliance = Val(ReadRecord(fNum.ReadLine, 1, ","))
            Setup.SecurityLevel = ReadRecord(fNum.ReadLine, 1, ",")
            strInput = ReadRecord(fNum.ReadLine, 1, ",")
            
            ''''''''''''''''''''''''''''''''''''''
            'Actuator information block
            ''''''''''''''''''''''''''''''''''''''
            Actuator.DriverType = ReadRecord(fNum.ReadLine, 1, ",")
            strInput = ReadRecord(fNum.ReadLine, 1, ",")
            Actuator.DriverStroke = ReadRecord(fNum.ReadLine, 1, ",")
            'Tolerance (Volts) within which stage is deemed to have reached destination.
            strInput = ReadRecord(fNum.ReadLine, 1, ",")
            'ONE LINE FOR OBSOLETE PARAMETER - DEVICE RECOVERY TIME (SEE V4.1a)
            strInput = ReadRecord(fNum.ReadLine, 1, ",")
            'Depth sensor AI channels
            strInput = ReadRecord(fNum.ReadLine, 1, ",")
            'ONE LINE FOR OBSOLETE PARAMETER - DEFAULT UNLOAD DELAY (SEE V4.1a)
            strInput = ReadRecord(fNum.ReadLine, 1, ",")
            'Depth sensor length range conversion factor
            DepthSensor.DACOffsetCalFactorSlope = Val(ReadRecord(fNum.ReadLine, 1, ","))
            'displacement sensor DAC offset slope calibration factor
            DepthSensor.DACOffsetCalFactorIntercept = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Obsolete
            'displacement sensor DAC offset constant calibration factor
            
            ''''''''''''''''''''''''''''''''''''''
            'DAC Calibration information block
            ''''''''''''''''''''''''''''''''''''''
            ForceSensor.DACOffsetCalFactorSlope = Val(ReadRecord(fNum.ReadLine, 1, ","))
            'Force sensor DAC offset slope calibration factor
            ForceSensor.DACOffsetCalFactorIntercept = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Obsolete
            'Force sensor DAC offset constant calibration factor
            Actuator.DACRefCalFactor1 = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'DAC driver slope calibration factor
            Actuator.DACRefCalFactor0 = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'DAC driver constant calibration factor
            ForceSensor.ChannelAmpGain = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Gain applied to output of sensor amplifier
            DepthSensor.ChannelAmpGain = Val(ReadRecord(fNum.ReadLine, 1, ",")) '-----Gain applied to output of sensor amplifier
            ForceSensor.RangeMultiplierB = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Force sensor gain for dynamic mode (usually 10 dB)
            DepthSensor.RangeMultiplierB = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Depth sensor gain for dynamic mode (usually 10 dB)
            Actuator.ComparatorGain = Val(ReadRecord(fNum.ReadLine, 1, ","))
            Actuator.DriverVoltageRange = Val(ReadRecord(fNum.ReadLine, 1, ",")) '----Maximum output voltage from driver when commanded from 0-10V
            Actuator.DriverCommandLogic = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Reversed?
            OptionSensor.DACOffsetCalFactorSlope = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Obsolete
            OptionSensor.DACOffsetCalFactorIntercept = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Obsolete
            ForceSensor.RangeMultiplierC = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Force sensor gain for static mode (usually from calibrations)
            DepthSensor.RangeMultiplierC = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'Depth sensor gain for static mode (usually from calibrations)
            ''''''''''''''''''''''''''''''''''''''
            'Windows position info block
            ''''''''''''''''''''''''''''''''''''''
            Setup.WindowStageMotion = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowAnalysis = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowBatch = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowInstrument = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowData = ReadRecord(fNum.ReadLine, 1, ",")
            
            Setup.WindowMainMenu = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowManual = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowModelling = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowPlot = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowScheduled = ReadRecord(fNum.ReadLine, 1, ",")
            Setup.WindowTheory = ReadRecord(fNum.ReadLine, 1, ",")
            ' Older files end right after the window block. Newer files carry extra lines from
            ' here on. Zeros set in this branch are replaced further down, where RangeCalFactor_D
            ' and ComparatorOffset are checked again.
            If fNum.EndOfStream Then 'Older setup file
                DepthSensor.RangeCalFactor_D = 0 'changes in spring constant
                ForceSensor.RangeCalFactor_D = 0
                Actuator.ComparatorOffset = 0 'default offset from defined zero point on comparator
            
            Else  'new format setup file with extra parameters inserted within parameters read in
                ''''''''''''''''''''''''''''''''''''''
                'Windows position extra info block
                ''''''''''''''''''''''''''''''''''''''
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")

                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")

                'Changes in spring constant
                DepthSensor.RangeCalFactor_D = Val(ReadRecord(fNum.ReadLine, 1, ","))
                ForceSensor.RangeCalFactor_D = Val(ReadRecord(fNum.ReadLine, 1, ","))
                Actuator.ComparatorOffset = Val(ReadRecord(fNum.ReadLine, 1, ",")) 'OLD !!!!!!!!  HENCE ActuatorComparatorOffset
                'Screen animation timing
                Setup.MainMenuTimerInterval = Val(ReadRecord(fNum.ReadLine, 1, ","))
                ' These trailing lines are discarded. They are still read in the new format, so
                ' the reads match the file's layout.
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                strInput = ReadRecord(fNum.ReadLine, 1, ",")
                      
            End If
            ' The reader is closed before the validation below, which works only on the values
            ' already loaded.
            Finally
                fNum.Close()
            End Try
            fNum = Nothing
            'Correct for invalid times for Windows timer control
            If Setup.SensorSettlingTime > 4 Or Setup.SensorSettlingTime < 0 Then
                If Setup.SoftwareApplication = "UMIS" Then Setup.SensorSettlingTime = 1
                If Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR" Then
                    Setup.SensorSettlingTime = 1
                End If
            End If
            ' DriverGain is not stored in the file and is always derived from the driver type.
            ' That type gets 100, and every other value, including empty, gets 15.
            strDelimiter = Actuator.DriverType
            Select Case strDelimiter
                Case "P290" : Actuator.DriverGain = 100
                Case Else : Actuator.DriverGain = 15
            End Select
            ' This is an exact comparison. Only a stored value of exactly -0.1 is treated as zero.
            If Actuator.ComparatorOffset = -0.1 Then Actuator.ComparatorOffset = 0
            ' This covers a record that parsed to zero. The Catch above only covers a record whose
            ' read failed.
            If Setup.StageContactCompliance = 0 Then Setup.StageContactCompliance = 10 'default value, um
            ' This order matters. Depth D gets 1.14 first. Force D is then copied from force
            ' RangeCalFactor_A, read earlier from the file, when it is zero or exactly 1.14. In an
            ' older file both D values start at zero, so force D ends up equal to force A.
            If DepthSensor.RangeCalFactor_D = 0 Then DepthSensor.RangeCalFactor_D = 1.14
            If ForceSensor.RangeCalFactor_D = 0 Or ForceSensor.RangeCalFactor_D = 1.14 Then
                ForceSensor.RangeCalFactor_D = ForceSensor.RangeCalFactor_A
            End If
            ' Only 50 and 60 are accepted. Any other value, including zero, becomes 50.
            If Not (Setup.IOPowerLineFrequency = 50 Or Setup.IOPowerLineFrequency = 60) Then
                Setup.IOPowerLineFrequency = 50
            End If
            ' Any value below 1, including zero from an empty record, becomes 9.5.
            If OptionSensor.RangeMultiplierB < 1 Then OptionSensor.RangeMultiplierB = 9.5
            'SET HIDDEN PARAMETER(S)
            Setup.IODiscardFraction = 0.3 'default fraction of number of samples to be
            '                       discarded at start of a scans data file (max 1/3).
            Setup.IOIsInitialised = False
            Setup.IOIsAcquiringData = False
            Setup.IONumberOfReadScans = 1
            ' The accepted range is above 0.1 and up to 1. A value of exactly 0.1 is also replaced
            ' by 0.2.
            If Actuator.ComparatorTimeBase <= 0.1 Or Actuator.ComparatorTimeBase > 1 Then
                Actuator.ComparatorTimeBase = 0.2
            End If
            ' The accepted range is above 100 and up to 500. A value of exactly 100 is also
            ' replaced by 200.
            If Setup.MainMenuTimerInterval <= 100 Or Setup.MainMenuTimerInterval > 500 Then
                Setup.MainMenuTimerInterval = 200
            End If
            ' This default applies only when the force sensor range is exactly 10.
            If ForceSensor.RangeMultiplierC = 0 And ForceSensor.SensorRange = 10 Then
                ForceSensor.RangeMultiplierC = 48.3
            End If
            If Setup.SoftwareApplication = "UMIS" Then
                ForceSensor.AllowedLowerLimitVolts = -9
                ' Maximum is given -4 and -7.5 + 50 / SensorRange. For a range of 10 the second
                ' term is -2.5. For a range of 20 it is -5.
                ForceSensor.AllowedUpperLimitVolts = Maximum(-4, -7.5 + 50 / ForceSensor.SensorRange)
            Else
                ' The listed customer numbers get the same limits as the application branch above.
                ' Other customers get limits only for the two application values tested. For any
                ' other value the limits keep whatever they held before this call.
                Select Case Setup.CustomerNumber
                    Case "26F01", "26F02", "26F03", "26F04", "26F05", "26F06", "26F07", _
                        "26F08", "26F09", "26F10", "26F11", "26F12", "26F13", "26F10B", "26F10C"
                        ForceSensor.AllowedLowerLimitVolts = -9
                        ForceSensor.AllowedUpperLimitVolts = Maximum(-4, -7.5 + 50 / ForceSensor.SensorRange)
                    Case Else 'ALL OTHERS
                        If Setup.SoftwareApplication = "IBIS" Then
                            ForceSensor.AllowedLowerLimitVolts = 0.1
                            ForceSensor.AllowedUpperLimitVolts = 7
                        End If
                        If Setup.SoftwareApplication = "MFR" Then
                            ForceSensor.AllowedLowerLimitVolts = -2
                            ForceSensor.AllowedUpperLimitVolts = 2
                        End If
                End Select
            End If
            ' Zero, meaning stored as zero or unreadable, gets a default that depends on the
            ' application.
            If ForceSensor.Compliance = 0 Then
                If Setup.SoftwareApplication = "UMIS" Then
                    ForceSensor.Compliance = 0.5
                Else
                    ForceSensor.Compliance = 0.25
                End If
            End If
            ' Any value other than the two accepted names becomes "Top".
            If Not (DepthSensor.SensorReference = "Top" Or DepthSensor.SensorReference = "Surface") Then
                DepthSensor.SensorReference = "Top"
            End If
            ' The accepted range is 2 to 200 samples. Zero, one and larger counts fall back to 40.
            If Setup.ContactBufferSize <= 1 Or Setup.ContactBufferSize > 200 Then
                Setup.ContactBufferSize = 40
            End If
            ' The accepted range is 0.05 to 0.9. Anything outside it, zero included, becomes 0.15.
            If ForceSensor.ContactTolerance = 0 Or _
                ForceSensor.ContactTolerance < 0.05 Or _
                ForceSensor.ContactTolerance > 0.9 Then ForceSensor.ContactTolerance = 0.15
            If ForceSensor.CollisionSensitivity = 0 Then ForceSensor.CollisionSensitivity = 0.75
            If Setup.FEResidualTolerance = 0 Then Setup.FEResidualTolerance = 0.001
            If Setup.FEDisplacementTolerance = 0 Then Setup.FEDisplacementTolerance = 0.001
            If Setup.FEMaximumIterations = 0 Then Setup.FEMaximumIterations = 40
            If Setup.FEZipTolerance = 0 Then Setup.FEZipTolerance = 0.000000001
            ' InStr returns 0 when "N" is absent, so "/N" is appended once. For example, "ABC"
            ' becomes "ABC/N". A licence with an "N" anywhere in it is left unchanged.
            If Setup.SoftwareApplication = "UMIS" And InStr(1, Setup.SoftwareLicence, "N") = 0 Then
                Setup.SoftwareLicence = Setup.SoftwareLicence & "/N"
            End If
            ' An empty or all-blank security level becomes "(None)".
            If Len(Trim(Setup.SecurityLevel)) = 0 Then Setup.SecurityLevel = "(None)"
            ' Depth RangeCalFactor_C is not read from the file in this routine, so only this
            ' default or an earlier value applies.
            If DepthSensor.RangeCalFactor_C = 0 Then DepthSensor.RangeCalFactor_C = 1
            If ForceSensor.RangeCalFactor_C = 0 Then ForceSensor.RangeCalFactor_C = 1
            If ForceSensor.OffsetKP = 0 Then ForceSensor.OffsetKP = 0.4
            If DepthSensor.OffsetKP = 0 Then DepthSensor.OffsetKP = 0.4
            ' Older I/O brand names are mapped to their current equivalents by exact match. No
            ' target matches a later source, so these lines can run in any order.
            If Setup.IOBrand = "IOtech" Then Setup.IOBrand = "DB2000"
            If Setup.IOBrand = "IOtech/5" Then Setup.IOBrand = "DB2000/5"
            If Setup.IOBrand = "IOtech/10" Then Setup.IOBrand = "DB2000/10"
            If Setup.StageAutoFindSafetyLimit = 0 Then Setup.StageAutoFindSafetyLimit = 2000
            ' The accepted range excludes both ends: values greater than 0 and less than 2.
            ' Anything else becomes 1.
            If Not (Setup.ContactBufferAdjustmentFactor > 0 And Setup.ContactBufferAdjustmentFactor < 2) Then
                Setup.ContactBufferAdjustmentFactor = 1
            End If
            ' The accepted range excludes both ends: values greater than -10 and less than 10.
            ' Anything else becomes 1.5.
            If Not (DepthSensor.VoltsSurface > -10 And DepthSensor.VoltsSurface < 10) Then
                DepthSensor.VoltsSurface = 1.5
            End If

            ' All three values being zero marks a file without driver and DAC calibration data.
            ' Only the application value in the Select gets hardware defaults. The auxiliary input
            ' assignments after End Select run for every application whenever this condition
            ' holds.
            If Actuator.DriverStroke = 0 And _
                ForceSensor.ChannelAmpGain = 0 And _
                DepthSensor.ChannelAmpGain = 0 Then
                Select Case Setup.SoftwareApplication
                    Case "UMIS"
                        If Setup.IOBrand = "DB2000/5" Then
                            DepthSensor.ChannelAmpGain = 40
                            ForceSensor.ChannelAmpGain = 2.5
                            ' Both branches give a stroke of 80 times the depth sensor range: 1 x
                            ' range x 40 x 2 here, and 1 x range x 80 below. A range of 0.5 gives
                            ' 40 either way.
                            Actuator.DriverStroke = 1 * DepthSensor.SensorRange * DepthSensor.ChannelAmpGain * 2
                        Else
                            DepthSensor.ChannelAmpGain = 80
                            ForceSensor.ChannelAmpGain = 5
                            Actuator.DriverStroke = 1 * DepthSensor.SensorRange * DepthSensor.ChannelAmpGain
                        End If
                        ' This relies on IORefVolts, which was read from the file earlier in this
                        ' routine.
                        Actuator.DriverVoltageRange = Setup.IORefVolts
                        Actuator.ComparatorGain = 100
                        ForceSensor.RangeMultiplierB = 10
                        DepthSensor.RangeMultiplierB = 10
                        Actuator.DACRefAdjustmentFactor = 0.9 'required by high speed driver
                        DepthSensor.DACOffsetCalFactorSlope = 1
                        DepthSensor.DACOffsetCalFactorIntercept = 0.03
                        ForceSensor.DACOffsetCalFactorSlope = 1
                        ForceSensor.DACOffsetCalFactorIntercept = 0.03
                        Actuator.DACRefCalFactor1 = 1
                        Actuator.DACRefCalFactor0 = 0.03
                End Select
                AISensor.ChannelCoarse = AISensor.ChannelFiltered
                AISensor.ChannelSensor = AISensor.ChannelFiltered
                AISensor.ChannelUnfiltered = AISensor.ChannelFiltered
                AISensor.ChannelAmpGain = 1
                AISensor.PresentRange = AISensor.SensorRange
                AISensor.PresentCalFactor = AISensor.RangeCalFactor_A
                AISensor.RangeCalFactor_B = AISensor.RangeCalFactor_A
                AISensor.RangeCalFactor_C = AISensor.RangeCalFactor_A
                AISensor.RangeCalFactor_D = AISensor.RangeCalFactor_A
                ' RangeMultiplierA is not read from the file in this routine, so the value comes
                ' from whatever the AI sensor already held.
                AISensor.PresentRangeSwitch = AISensor.RangeMultiplierA
            End If
        Else
            ' The cancelled flag is set before the prompt and cleared only when DisplayMessage
            ' returns Yes and the save has run. When Verbose is False, no file is created and the
            ' flag stays set.
            gblProcessCancelled = True
            If Verbose Then
                strMessage = "IBIS setup file does not exist." & ControlChars.CrLf & _
                    "Press OK to create one. "
                If DisplayMessage(strMessage, 0, "Error") = MsgBoxResult.Yes Then
                    ' ReadFile is passed on, so the new file is written at the path that was just
                    ' looked for.
                    SaveInstrumentParameters(ReadFile, False)
                    gblProcessCancelled = False
                End If
            End If
        End If
	End Sub
	
End Module
