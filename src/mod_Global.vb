Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System
Imports NationalInstruments.DAQmx

''' <summary>
''' Every member here is a single copy shared by the whole process. The field initialisers run when
''' any member of the module is first used. That first access builds all six sensors, the actuator,
''' the four plot forms and the four steppers at once.
''' </summary>
Module mod_Global

#Region " API  Declarations "

    'for moving the form
    Public Declare Function SendMessage Lib "USER32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Public Declare Sub ReleaseCapture Lib "USER32" ()
    ''' <summary>
    ''' This ANSI call writes into the name buffers. Each String passed in must already be filled to
    ''' at least the length given in its matching nVolumeNameSize or nFileSystemNameSize argument.
    ''' The volume serial number comes back through lpVolumeSerialNumber.
    ''' </summary>
    Public Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByVal lpMaximumComponentLength As Integer, ByVal lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
#End Region


#Region "Main Objects"
    Public ForceSensor As New obj_Sensor
    Public DepthSensor As New obj_Sensor
    Public OptionSensor As New obj_Sensor
    Public AESensor As New obj_Sensor
    Public TempSensor As New obj_Sensor
    Public AISensor As New obj_Sensor
    Public Actuator As New obj_Actuator

    Public Plot0 As New frmPlot
    Public Plot1 As New frmPlot
    Public Plot2 As New frmPlot
    Public Plot3 As New frmPlot

    Public Stepper0 As New StepperMotor
    Public Stepper1 As New StepperMotor
    Public Stepper2 As New StepperMotor
    Public Stepper3 As New StepperMotor

#End Region

#Region " Calculation Arrays "
    ''' <summary>
    ''' In VB the number in brackets is the upper index, so garrWaveForm holds 513 elements, 0 to
    ''' 512. The other arrays on this line have no size and stay Nothing until ReDim. Every name in
    ''' the list is typed Object.
    ''' </summary>
    Public garrWaveForm(512), garrLayout(,), garrReadData(,), garrScanData(,), garrScanRefData(,), garrAreaFunction(,), garrTimeData(,), garrAnalysisData(,), garrCustomers(,) As Object
    '
    Public garrContactBuffer(,) As Single
    Public mwordPortD As Integer
    '
    Public garrReadChannels() As Integer
    Public garrScanChannels() As Integer
    Public garrReadChannelList() As Integer
    Public garrScanChannelList() As Integer
    Public garrReadChannelVolts() As Single
    Public garrScanChannelVolts() As Single
    Public ScanChannel0Zero As Single
    Public ScanChannel0CalFactor As Single
    Public ScanChannel0Range As Single
    Public ScanChannel1Zero As Single
    Public ScanChannel1CalFactor As Single
    Public ScanChannel1Range As Single
    '
    Public garrWaveFormVB6() As Short
    '
    Public garrReadBufferVB6() As Int16
    Public garrReadGains() As Integer
    Public garrReadFlags() As Integer
    Public garrScanBufferVB6() As Short
    Public garrScanGains() As Integer
    Public garrScanFlags() As Integer
    '
    Public garrWaveFormVB9() As Double
    Public garrReadBufferVB9(,) As Double
    Public garrScanBufferVB9(,) As Double

#End Region

#Region " Global Variables "
    ''' <summary>
    ''' These indices are Public variables, not constants. Any code can reassign them, and all code
    ''' that reads them sees the new value.
    ''' </summary>
    Public PIO_A As Short = 0
    Public PIO_B As Short = 1
    Public PIO_C As Short = 2
    Public PIO_DH As Short = 3
    Public PIO_DL As Short = 4

    ''' <summary>
    ''' DH starts at &amp;HC7 (bits 7, 6, 2, 1 and 0 high) and DL at &amp;HFF (all eight bits high).
    ''' Ports A, B and C start at zero.
    ''' </summary>
    Public mbytPortA As Byte = &H0
    Public mbytPortB As Byte = &H0
    Public mbytPortC As Byte = &H0
    Public mbytPortDH As Byte = &HC7
    Public mbytPortDL As Byte = &HFF

    Public ADC_CH0 As Integer = 0
    Public ADC_CH1 As Integer = 1
    Public ADC_CH2 As Integer = 2
    Public ADC_CH3 As Integer = 3
    Public ADC_CH4 As Integer = 4
    Public ADC_CH5 As Integer = 5
    Public ADC_CH6 As Integer = 6
    Public ADC_CH7 As Integer = 7
    Public ADC_CH8 As Integer = 8
    Public ADC_CH9 As Integer = 9
    Public ADC_CH10 As Integer = 10
    Public ADC_CH11 As Integer = 11
    Public ADC_CH12 As Integer = 12
    Public ADC_CH13 As Integer = 13
    Public ADC_CH14 As Integer = 14
    Public ADC_CH15 As Integer = 15

    Public DAC_0 As Integer = 0
    Public DAC_1 As Integer = 1
    Public DAC_2 As Integer = 2
    Public DAC_3 As Integer = 3
    Public DAC_4 As Integer = 4
    Public DAC_5 As Integer = 5
    Public DAC_6 As Integer = 6
    Public DAC_7 As Integer = 7

    Public CTR_0 As Integer = 0
    Public CTR_1 As Integer = 1
    Public CTR_0Active As Boolean = False
    Public CTR_1Active As Boolean = False

    Public TMR_0 As Integer = 0
    Public TMR_1 As Integer = 1
    Public TMR_0Active As Boolean = False
    Public TMR_1Active As Boolean = False

    ' MOTION CONTROL PARAMETERS STRUCTURE
    Structure MotionParameters
        ''' <summary>
        ''' Structures are value types. Copying AxisParameters(i) into a local gives an independent
        ''' copy, and changes to the local do not reach the array until it is written back.
        ''' </summary>
        Dim StageController As String
        ''' <summary>
        ''' Short fields hold -32768 to 32767. With VB's default integer overflow checking,
        ''' assigning a larger value raises an OverflowException rather than wrapping.
        ''' </summary>
        Dim kp As Short
        Dim ki As Short
        Dim kd As Short
        Dim td As Short
        Dim ILimit As Short
        Dim rpsps As Short
        Dim RPM As Short
        '
        Dim KP2 As Short
        Dim KI2 As Short
        Dim KD2 As Short
        Dim ILimit2 As Short
        Dim rpsps2 As Short
        Dim RPM2 As Short
        ' MOTOR CHARACTERISTICS
        Dim Pitch As Single 'the lead screw pitch in mm per rev
        Dim elc As Short  'the encoder lines per rev of the motor
        Dim Quadrature As Short 'quadrature of the encoder
        ' PLANNED STEP SIZE INFORMATION
        Dim StepWait As Single 'the time waited between steps expressed in milliseconds
        Dim StepSize As Single
        Dim Backlash As Single 'the backlash in terms of motor steps
        Dim GearBoxRatio As Single 'the ratio of the gearbox from motor rev to screw rev
        ' VELOCITY PROFILE PARAMETERS
        Dim Stage As String
        Dim Deadband As Single 'in encoder steps
        Dim ServoTime As Single 'in milliseconds
        Dim AxisPanLimit As Single
        Dim ActiveFeedback As Boolean
        Dim VelocityFactor As Single
        Dim StagePolarity As Integer
        Dim LimitSwitchForward As Byte
        Dim LimitSwitchReverse As Byte
        '
        Dim JoystickDeadband As Single
        Dim StopMode As Boolean
        '
        Dim StartPosition As Integer
        Dim CurrentPosition As Integer
        Dim TargetPosition As Integer
        Dim StageActive As Boolean
        ' DIRECTION STATUS
        Dim AxisCurrentDirection As Short ' current direction of travel
        Dim StageMoving As Boolean
        Dim AxisLastDirection As Short  ' last direction of travel

    End Structure

    ' INSTRUMENT PARAMETERS STRUCTURE
    Structure InstrumentParameters
        '
        Dim InstrumentOwner As String
        Dim InstrumentHardwareFitted As Boolean
        Dim InstrumentAdvancedUser As Boolean
        Dim InstrumentAutoAnalyse As Boolean
        Dim TimingFactor As Single
        '
        Dim CustomerNumber As String
        ''' <summary>
        ''' Date fields hold 1/1/0001 until assigned, and String fields hold Nothing. VB's = ""
        ''' comparison treats Nothing as empty, but calling a String method on Nothing throws.
        ''' </summary>
        Dim ServiceAgreementExpiry As Date
        '
        Dim SoftwareVersion As String
        Dim SoftwareBuildDate As Date
        Dim SoftwareDataFolder As String
        Dim SoftwareAreaFolder As String
        Dim SoftwareLastFile As String
        ''' <summary>
        ''' A Single counts exactly only up to 16,777,216; beyond that, adding 1 no longer changes
        ''' the value.
        ''' </summary>
        Dim SoftwareNumberSessions As Single
        Dim SoftwareDateLastUsed As Date
        Dim SoftwareMaintenance As String
        Dim SoftwareLanguage As String
        Dim SoftwareRelativePaths As Boolean
        Dim SoftwareApplication As String
        Dim SoftwareCleanExit As Boolean
        ' Licence Information
        Dim SoftwareLicence As String
        Dim SoftwareExpiryDate As Date
        Dim SoftwareUserDetails As String
        ' Validation Information
        '
        Dim SecurityLevel As String 'string of three 2 character integers
        Dim MainMenuTimerInterval As Integer
        ''' <summary>
        ''' A Single holds whole numbers exactly up to 16,777,216. A size kept here must be
        ''' converted to an integer before it can set an array bound.
        ''' </summary>
        Dim ContactBufferSize As Single
        Dim ContactBufferAdjustmentFactor As Single
        '
        Dim WaveDefaultType As String
        Dim WaveDefaultFrequency As Single
        Dim WaveDefaultAmplitude As Single
        '
        Dim ScanOptionFiltered As Boolean
        Dim WaveDiscriminator As Single
        '
        Dim RefIdent As String
        Dim StabilityForce As Single
        Dim TareOnContact As Boolean
        Dim SensorSettlingTime As Single
        '
        Dim DefaultBatchDelay As String
        '
        Dim DepthSensorReference As String
        Dim StageTiming As Single
        Dim StageLocation As String
        Dim StageIgnoreLimits As Boolean
        Dim StageIgnorePanic As Boolean
        Dim StageScopeSpacingX As Single
        Dim StageScopeSpacingY As Single
        Dim StageAFMSpacingX As Single
        Dim StageAFMSpacingY As Single
        Dim HeadPosition As String 'R indicates it is raised to clear parts
        Dim StageWorkingDistance As Single
        Dim StageAutoFindStep As Single
        Dim StageAutoFindSafetyLimit As Single
        Dim StageContactCompliance As Single
        '
        Dim SerialPort As String 'formerly PositionSerialPort, this is the COM port name as a 2 byte text string such as "COM2"
        Dim SerialPortSettings As String 'formerly PositionSerialPortBits, this indicates the COM port comms settings for the serial connection
        '
        Dim CalibratorType As String
        Dim CalibratorMassCal As Single
        Dim CalibratorForceCal As Single
        Dim CalibratorDepthCal As Single
        '
        Dim FEProgram As String
        Dim FEDisplacementTolerance As Double
        Dim FEResidualTolerance As Double
        Dim FEMaximumIterations As Single
        Dim FEZipTolerance As Double
        '
        Dim WindowStageMotion As String
        Dim WindowAnalysis As String
        Dim WindowBatch As String
        Dim WindowInstrument As String
        Dim WindowData As String
        Dim WindowMainMenu As String
        Dim WindowManual As String
        Dim WindowModelling As String
        Dim WindowPlot As String
        Dim WindowScheduled As String
        Dim WindowTheory As String

        Dim IOBrand As String
        Dim IORefVolts As Single
        Dim IODacType As String
        Dim IOPowerLineFrequency As Integer
        Dim IOIsInitialised As Boolean
        Dim IOIsAcquiringData As Boolean
        Dim IODiscardFraction As Single
        Dim IONumberOfReadScans As Integer
        Dim IONumberOfReadRepeats As Integer
        Dim IONumberOfScanScans As Integer

    End Structure

    ' PID constants Structure
    ' The units of these values are bits and have been copied from the original Labview UMISANTA.W7T control program
    ' the scaling is arbitrary.
    Structure PidVals
        Dim kp As Short '      used for closed loop PID motor control
        Dim ki As Short '        used for closed loop PID motor control
        Dim ilim As Short '     used for closed loop PID motor control
        Dim kd As Short '        used for closed loop PID motor control
        Dim td As Short '    used for closed loop PID motor control
        Dim kv As Short '     used for closed loop PID motor control
        Dim aff As Short ' acceleration feed forward, used for combined open/closed loop PID motor control
        Dim vff As Short ' velocity feed forward, used for combined open/closed loop PID motor control
    End Structure

    ' TEST PARAMETERS STRUCTURE
    Structure TestParameters
        ' FILENAME
        Dim DetailTitle As String
        Dim DetailProject As String
        Dim DetailOperator As String
        Dim DetailDate As Date
        Dim DetailComments As String
        Dim DetailMaterial As String
        Dim DetailSpecimenReference As String
        Dim DetailTemperature As String
        ' CONTROL PARAMETERS
        Dim AcquisitionControlMethod As String
        Dim AcquisitionStartDelay As String
        '
        Dim AcquisitionInitialContactForce As Single
        Dim AcquisitionPreLoadTime As String
        ' ACQUISITION PARAMETERS
        Dim AcquisitionProgression As String
        Dim AcquisitionNumberOfIncrements As Single
        Dim AcquisitionMaximum As Single
        Dim AcquisitionDelta As Single
        Dim AcquisitionHoldAtMaximum As Single
        Dim AcquisitionPointsAtMaximum As Single
        '
        Dim AcquisitionHoldAtMinimum As Single
        Dim AcquisitionPointsAtMinimum As Single
        '
        Dim AcquisitionNumberOfDecrements As Single
        Dim AcquisitionPercentUnload As Single
        Dim AcquisitionUnloadOnIncrements As Boolean
        Dim AcquisitionScriptFile As String
        Dim AcquisitionDisableDepthSensorReset As Boolean
        Dim AcquisitionLoadRateMethod As String
        Dim AcquisitionLoadRateValue As Single
        Dim AcquisitionFReference As String
        Dim AcquisitionDReference As String
        Dim AcquisitionDriftRate As Single
        Dim AcquisitionForceRangeSwitch As Single
        Dim AcquisitionDepthRangeSwitch As Single
        Dim AcquisitionPreContact As Boolean
        ' OSCILLATE PARAMETERS
        Dim OscillateWaveAmplitude As Single
        Dim OscillateWaveType As String
        Dim OscillateMaxFrequency As Single
        Dim OscillateMinFrequency As Single
        Dim OscillateResolution As Single
        Dim OscillateEnable As Boolean
        Dim OscillateScanAverages As Short
        Dim OscillateScanDt As Single
        Dim OscillateComment As String
        Dim OscillateTimeOfTest As String
        Dim OscillateBatchTests As Integer
        ' WEAR
        Dim ScratchWearPasses As Single
        Dim ScratchWearOffset As Single
        Dim ScratchVelocity As Single
        Dim ScratchTraverse As Single
        Dim ScratchDirection As String
        Dim ScratchEnable As Boolean
        ' SLOPE
        Dim ScratchSlope As Single
        Dim ScratchSlopeEnable As Boolean
        ' PRESCRATCH
        Dim ScratchPreScratch As Single
        Dim ScratchPreScan As Boolean
        ' HIGH LOAD
        Dim HighLoadOption As Boolean
        ' POSITION PARAMETERS
        Dim PositionMethod As String
        Dim PositionPerLine As Single
        Dim PositionDirection As String
        Dim PositionInterval As Single
        Dim PositionDelay As Single
        Dim PositionMapFile As String
        Dim PositionOffsetX As Single
        Dim PositionOffsetY As Single
        Dim PositionRecordedPosition As String
        Dim PositionRecordedDelta As Single
        Dim PositionReturn As Boolean
        Dim PositionAutoFind As Boolean
        Dim PositionOffsetAutoFind As Integer ' variable in which to hold the automatic adjust setting when off...
        Dim PositionAutoScope As Boolean
        Dim PositionZClearance As Single
        ' SPECIMEN
        Dim SpecimenElasticModulus As Single
        Dim SpecimenLossModulus As Single
        Dim SpecimenPoissonsRatio As Single
        Dim SpecimenHardness As Single
        Dim SpecimenStrainIndex As Single
        Dim SpecimenFractureToughness As Single
        Dim SpecimenResidualStress As Single
        Dim SpecimenYieldStress As Single
        Dim SpecimenDensity As Single
        'FILM ADDED 11/12/06
        Dim FilmElasticModulus As Single 'ADDED 11/12/06
        Dim FilmPoissonsRatio As Single 'ADDED 11/12/06
        Dim FilmHardness As Single      'ADDED 11/12/06
        Dim FilmYieldStress As Single  'ADDED 11/12/06
        '
        Dim FilmStrainIndex As Single
        Dim FilmThickness As Single 'ADDED 11/12/06
        Dim FilmResidualStress As Single 'ADDED 11/12/06
        ' CREEP VARIABLES ADDED 3/7/2019
        Dim CreepE1 As Single
        Dim CreepE2 As Single
        Dim CreepViscosity1 As Single
        Dim CreepViscosity2 As Single
        Dim CreepModel As String
        Dim CreepRelax1 As Single
        Dim CreepRelax2 As Single
        Dim CreepRelax3 As Single
        Dim CreepRelax4 As Single
        Dim CreepTolerance As Single
        Dim CreepIterations As Single
        Dim CreepWeight As String
        Dim CreepDiscardPoints As Single
        ' INDENTER
        Dim IndenterType As String
        Dim IndenterID As String
        Dim AreaFunctionFile As String
        Dim DynamicReferenceFile As String
        Dim DynamicRefTransReal As Single
        Dim DynamicRefTransImag As Single
        Dim IndenterAngle As Single
        Dim Indenter_Eta As Single 'FOR FLATS MADE FROM SILICON OR DIAMOND ETC
        Dim Indenter_Beta As Single 'FOR PARABOLIC TO SPHERICAL TRANSITIONING INDENTER SHAPES ANGLED INDENTERS
        Dim Indenter_B As Single 'FOR PARABOLIC SHAPED INDENTERS
        Dim Indenter_n As Single 'FOR PARABOLIC SHAPED INDENTERS
        Dim IndenterModulus As Single
        Dim IndenterPoissonsRatio As Single
        '
        Dim IndenterYieldStress As Single
        Dim IndenterHardness As Single
        Dim IndenterStrainIndex As Single
        Dim IndenterGeometryFactor As Single

        Dim IndenterFriction As Single
        Dim IndenterAngle2 As Single
        ' PLATE
        Dim PlateDiameter As Single
        Dim PlateGap As Single
        'OTHER PROBE TYPES - ADDED 9.4.2019 for Cantilever
        'E.G. DMTCANTILEVER
        Dim CantileverType As String
        Dim CantileverLength As Single
        Dim CantileverWidth As Single
        Dim CantileverThickness As Single
        Dim ProbeGaugeFactorReal As Single
        Dim ProbeGaugeFactorImag As Single

        ' ANALYSIS
        Dim Analysis_TDEnable As Boolean
        Dim Analysis_TDLocation As String
        Dim Analysis_TDMax As Single
        Dim Analysis_TDUnload As Single
        Dim Analysis_Cf As Single
        Dim Analysis_CfEnable As Boolean
        Dim Analysis_hi As Single
        Dim Analysis_hiMethod As String
        Dim Analysis_hiPoints As Single
        Dim Analysis_hiEnable As Boolean
        Dim Analysis_Pi As Single
        Dim Analysis_hp As Single
        Dim Analysis_UnloadMethod As String
        Dim Analysis_UnloadPercent As Single
        Dim Analysis_UnloadIndex As Single
        Dim Analysis_dPdh As Single
        Dim Analysis_AonAi As Single
        Dim Analysis_AonAiEnable As Boolean
        Dim Analysis_hr As Single
        Dim Analysis_ContactRadius As Single
        Dim Analysis_Up As Single
        Dim Analysis_Ue As Single
        Dim Analysis_EStar As Single
        Dim Analysis_Type As String
        Dim Analysis_FrequencyBin As Single
        Dim Analysis_Equalise As Boolean
        Dim Analysis_RlxA As Single
        Dim Analysis_Rlxm As Single
        Dim Analysis_Rlxhr As Single
        Dim Analysis_Convergence As Single
        Dim Analysis_AFMArea As Single
        Dim Analysis_Truncation As Boolean

        ' FE
        Dim FEProbeType As String
        Dim FEIndenterAngle As Single
        Dim FEMaxLoad As Single
        Dim FERExtent As Single
        Dim FEZExtent As Single
        Dim FEScriptFile As String
        ' WEAR
        Dim WearEnable As Boolean
        Dim WearVelocity As Single
        Dim WearOffset As Single
        Dim WearPasses As Single
        Dim WearTraverse As Single
        ' AE
        Dim AcquisitionAEEnable As Boolean
        Dim AcquisitionAIEnable As Boolean
        Dim AcquisitionTempEnable As Boolean

    End Structure

    ' PROGRAM STATUS  STRUCTURE
    Structure InstrumentStatus
        '
        Dim SoftwareAllowedInstances As Single
        ''' <summary>
        ''' This structure is a value type too. The module field State is changed in place, but
        ''' passing State ByVal or assigning it to a local makes a copy.
        ''' </summary>
        Dim SoftwareProgramKey As String
        Dim SoftwareFileMode As String
        Dim SoftwareSecurityAccess As String
        Dim SoftwareRegistrationTempKey As String
        Dim SoftwareValidationResponse As String
        Dim SoftwareDataLimit As Single
        Dim SoftwareCurrentActivity As String
        Dim SoftwareBuildDate As Date
        Dim SoftwareVersion As String
        '
        Dim Msg_ErrorsNoted As String
        Dim Msg_AbortMessage As String
        Dim Msg_ResultsMessage As String
        Dim Msg_MessageResponse As Integer
        '
        Dim IndenterPosition As String
        Dim ShaftPosition As Single
        Dim FieldUpdate As Boolean
        Dim NumberOfFilesInList As Single
        Dim NumberOfFilesRead As Single
        Dim NumberOfFile As Single
        '
        Dim PlotCurrent As Integer
        Dim Plot1Active As Boolean
        Dim Plot2Active As Boolean
        Dim Plot3Active As Boolean
        '
        Dim LogTextColour As Color
        '
        Dim TestIsCancelled As Boolean
        Dim TestIsRunning As Boolean
        Dim TestBatchMode As Boolean
        Dim TestParameterFile As String
        Dim TestBatFile As String
        Dim TestMapFile As String
        Dim TestAFNFile As String
        Dim TestINIFile As String
        Dim TestDataFile As String
        Dim TestLogFile As String
        Dim TestTempFile As String
        Dim TestScanFile As String
        Dim TestForceApplication As String
        Dim TestControlMethod As String
        ''' <summary>
        ''' Short caps this count at 32767; one more increment raises an OverflowException.
        ''' </summary>
        Dim TestIndentationNumber As Short
        Dim TestBatchMessage As String
        Dim TestReturnCode As String
        'FE_
        Dim FEModelNumber As Integer
        Dim FEInitialised As Boolean
        Dim FEModelFile As String
        Dim FECopyFile As String
        Dim FEProgram As String
        Dim FEScratchPath As String
        '
        Dim TimeCurrent As Single
        Dim TimeStart As Single
        Dim TimeStop As Single
        Dim TimeToApproachSurface As Single
        Dim TimeToZeroForce As Single
        Dim TimeToZeroDepth As Single
        Dim TimeToPerformTest As Single
        Dim TimeToCaptureAForce As Single
        Dim AnalysisCreepDepth As Single
        Dim AnalysisCreepTime As Single
        '
        Dim CurrentX As Single
        Dim CurrentY As Single
        Dim CurrentZ As Single
        Dim CurrentT As Single
        Dim CurrentX0 As Single
        Dim CurrentY0 As Single
        Dim CurrentZ0 As Single
        Dim CurrentT0 As Single
        Dim CurrentRaster As Single
        Dim CurrentLine As Single
        Dim PreviousX As Single
        Dim PreviousY As Single
        Dim PreviousZ As Single
        Dim PreviousT As Single
        Dim StepSizeX As Single
        Dim StepSizeY As Single
        Dim StepSizeZ As Single
        Dim LimitSwitchX As Byte
        Dim LimitSwitchY As Byte
        Dim LimitSwitchZ As Byte
        Dim LimitSwitchT As Byte
        Dim PANICSWITCH As Boolean
        Dim LIMITSWITCH As Boolean
        Dim COLLISIONSWITCH As Boolean
        Dim StepperCurrentAxis As Short
        Dim StageError As Boolean 'FLAG FOR USER TO CHECK WHICH AXIS CAUSES THE PROBLEM
        Dim StageErrorString As String
        Dim StageZeroReference As String
        Dim StageStatus As String
        Dim DisableCollision As Boolean
        Dim StagePanicTripped As Boolean
        Dim CollisionCount As Integer
        Dim JumpTarget As String
        Dim MotionAccumulatedDistance As Single
        '
        Dim CalibratorCurrentReading As Single
        Dim CalibratorZero As Single
        Dim CalibratorPresent As Boolean
        '
        Dim ElectronicsInitialised As Boolean
        Dim CollisionForce As Single
        Dim AcquisitionInProgress As Boolean
        Dim TimerIsRunning As Boolean
        Dim JoystickInstalled As Boolean
        Dim JoystickEnabled As Boolean
        ' joystick multifunctional control,
        Dim JoystickName As String
        Dim JoyX As Single
        Dim JoyY As Single
        Dim JoyZ As Single
        ''' <summary>
        ''' Arrays inside a structure are references. A copy of State shares these arrays with the
        ''' original, and both stay Nothing until the arrays are created.
        ''' </summary>
        Dim JoyButtons() As Byte
        Dim JoyPOV() As Integer
        ' UMIS indexed acquisition status information
        ' physical trigger for the button push on the UMIS XY joystick
        Dim UMISCaptureLED As Short
        Dim UMISAbortLine As Short
        Dim UMISCancelLine As Short
        Dim UMISStartLine As Short
        Dim UMISRampType As Short
        Dim UMISRampSpeed As Short
        Dim UMISCSO As Short
        Dim UMISForceModeSwitch As Short
        Dim UMISDepthModeSwitch As Short

    End Structure

    ''' <summary>
    ''' The fields are 16, 16, 32 and 32 bits wide, laid out in this order for 12 bytes in all.
    ''' Changing a type changes the size and the offsets.
    ''' </summary>
    Structure registryRecord
        Dim device As Short 'Integer
        Dim type As Short 'Unsigned integer
        Dim pStart As Integer 'Long
        Dim size As Integer 'Long
    End Structure

    ''' <summary>
    ''' Every command field is a String except ST, which is a single Byte.
    ''' </summary>
    Structure SerialMotionCommands
        ' VE - query the EPROM version and operational revision number
        Dim VE As String
        ' LS - query the status of the limit switches and other important stage parameters
        Dim LS As String
        ' TP - query the position counter
        Dim TP As String
        ' TV - query the velocity counter
        Dim TV As String
        ' TS - query the status byte and other important stage parameters
        Dim TS As String
        ' TE - query the PID error counter
        Dim TE As String
        ' TC - query the PID control effort
        Dim TC As String
        ' TT - query the time since start
        Dim TT As String
        ' ******************************************
        ' SA - set acceleration, default units encoder steps per second x 2^14
        Dim SA As String
        ' SV - set target velocity
        Dim SV As String
        ' ******************************************
        ' SP - set proportional coefficient, unitless out of 2047
        Dim SP As String
        ' SI - set integration coefficient
        Dim SI As String
        ' SD - set differentiation coefficient
        Dim SD As String
        ' SL - set integration limit
        Dim SL As String
        ' SB - set PID slew break
        Dim SB As String
        ' ******************************************
        ' MR - set the open loop dac output with option to start at a specific time
        Dim MR As String
        ' MZ - set closed loop PID target and optionally start at specific time
        Dim MZ As String
        ' MH - set home position whereby the open loop output is set to a negative value until the limit switch 
        ' activates, then the dacs are set to zero and the encoder position is zeroed
        Dim MH As String
        ' MK - kill all motor motion and return the PID error back to zero
        Dim MK As String
        ' MT - set stop time
        Dim MT As String
        ' MS - set stop position
        Dim MS As String
        ' ST - marks a start time when the slew motion is to begin - the VB counterpart to the mcss wstp 
        ' primative instruction
        Dim ST As Byte
    End Structure

    ''' <summary>
    ''' Upper bound 3 gives four entries, 0 to 3, which match the NI_ and STP_ axis numbers below.
    ''' To restore defaults, copy element by element, as in AxisParameters(i) = DefaultMotion(i).
    ''' Assigning one array to the other makes both names share a single array.
    ''' </summary>
    Public AxisParameters(3) As MotionParameters
    Public DefaultMotion(3) As MotionParameters

    ' MOTION CONTROL CONSTANT COMMANDS 
    '
    ' **BIT MASKS**

    ' these flag bits signify the state of each axis limit switch
    '
    Public Const SE_LIMIT_SWITCH As Byte = &H2 '  00000010
    ' this flag bit indicates whether any axis is moving or not
    '
    Public Const SE_AXIS_STAT_MOTOR As Byte = &H4 '  00000100

    Public Const NI_X_Axis As Short = 0
    Public Const NI_Y_Axis As Short = 1
    Public Const NI_Z_Axis As Short = 2
    Public Const NI_T_Axis As Short = 3
    '
    Public Const FN_X_Axis As Short = 1
    Public Const FN_Y_Axis As Short = 2
    Public Const FN_Z_Axis As Short = 0
    Public Const FN_T_Axis As Short = 3
    '
    Public Const PI_X_Axis As Short = 1
    Public Const PI_Y_Axis As Short = 0
    Public Const PI_Z_Axis As Short = 0
    Public Const PI_T_Axis As Short = 0
    ''' <summary>
    ''' These are the same bit values as SE_LIMIT_SWITCH and SE_AXIS_STAT_MOTOR. Test a status byte
    ''' with And and compare the result with zero.
    ''' </summary>
    Public Const PI_LIMIT_SWITCH As Byte = &H2
    Public Const PI_AXIS_STAT_MOTOR As Byte = &H4
    '
    Public Const STP_X_Axis As Short = 0
    Public Const STP_Y_Axis As Short = 1
    Public Const STP_Z_Axis As Short = 2
    Public Const STP_T_Axis As Short = 3

    ' *********************************************************
    ' PABIS2 3D STAGE   -  MICROMATE LINEAR STAGES
    '
    Public gblNIBoardID As Short
    Public gblNIBoardType As Integer
    Public gblNIBoardString As String
    Public gblNIBoardFamily As Integer
    Public gblNIBoardFamilyString As String
    Public Const PIO_M1 As Short = 1
    Public Const PIO_M2 As Short = 2
    Public Const PIO_M3 As Short = 3
    Public Const PIO_M4 As Short = 4
    Public mbytPortM1 As Byte
    Public mbytPortM2 As Byte
    Public mbytPortM3 As Byte
    Public mbytPortM4 As Byte
    '
    Public Const CAPTURE_HI As Byte = &H80
    ''' <summary>
    ''' CAPTURE_LO is the complement of CAPTURE_HI. Or with &amp;H80 sets bit 7, and And with
    ''' &amp;H7F clears it while leaving the other bits unchanged.
    ''' </summary>
    Public Const CAPTURE_LO As Byte = &H7F
    Public Const ABORT As Byte = &H20
    Public Const CANCEL As Byte = &H10
    Public Const START As Byte = &H8
    Public Const ADRAMP As Byte = &H4
    ''' <summary>
    ''' Unlike the masks around them, these are variables and are zero until assigned. Before then,
    ''' Or with them changes nothing and And with them clears the whole byte.
    ''' </summary>
    Public SWITCH_2_ON As Byte
    Public SWITCH_2_OFF As Byte
    Public SWITCH_1_ON As Byte
    Public SWITCH_1_OFF As Byte
    Public Const SWITCH_ALL_OFF As Byte = &H0
    Public Const SWITCH_ALL_ON As Byte = &HFF
    Public Const XSO As Byte = &H80 'x center stop override bit mask
    Public Const YSO As Byte = &H40 'y center stop override bit mask
    Public Const AE_COUNT As Byte = &H20
    ' **BIT MASKS**
    '
    Public Const STP_T_REVERSELIMIT As Byte = &H10
    Public Const STP_T_FORWARDLIMIT As Byte = &H8
    Public Const STP_Z_REVERSELIMIT As Byte = &H4
    Public Const Z_PANIC As Byte = &H4
    Public Const STP_Z_FORWARDLIMIT As Byte = &H2
    ' 
    Public Const SPEED_LO As Byte = &H80
    Public Const SPEED_HI As Byte = &H7F
    ' 
    Public Const STP_T_STEPPER_ON As Byte = &H40
    Public Const STP_T_STEPPER_OFF As Byte = &HBF
    Public Const STP_T_REVERSE As Byte = &H20
    Public Const STP_T_FORWARD As Byte = &HDF
    Public Const STP_T_STEP_HI As Byte = &H10
    Public Const STP_T_STEP_LO As Byte = &HEF
    '
    Public Const STP_Z_STEPPER_ON As Byte = &H4
    Public Const STP_Z_STEPPER_OFF As Byte = &HFB
    Public Const STP_Z_REVERSE As Byte = &H2
    Public Const STP_Z_FORWARD As Byte = &HFD
    Public Const STP_Z_STEP_HI As Byte = &H1
    Public Const STP_Z_STEP_LO As Byte = &HFE
    '
    Public Const STP_X_STEPPER_ON As Byte = &H20
    Public Const STP_X_STEPPER_OFF As Byte = &HDF
    Public Const STP_X_REVERSE As Byte = &H10
    Public Const STP_X_FORWARD As Byte = &HEF
    Public Const STP_X_STEP_HI As Byte = &H8
    Public Const STP_X_STEP_LO As Byte = &HF7
    '
    Public Const STP_Y_STEPPER_ON As Byte = &H20
    Public Const STP_Y_STEPPER_OFF As Byte = &HDF
    Public Const STP_Y_REVERSE As Byte = &H10
    Public Const STP_Y_FORWARD As Byte = &HEF
    Public Const STP_Y_STEP_HI As Byte = &H8
    Public Const STP_Y_STEP_LO As Byte = &HF7
    Public Const DAC_NLE As Byte = &H4
    Public Const DAC_CLK As Byte = &H2
    Public Const DAC_DATA As Byte = &H1
    '
    ' *********************************************************
    ' IBIS3 2D STAGE   -  NI MICROMATE LINEAR STAGES
    '
    Public Const I1_DAC_CS0 As Byte = &H80
    Public Const I1_DAC_CS1 As Byte = &H40
    Public Const I1_DAC_CLK As Byte = &H20
    Public Const I1_DAC_DATA As Byte = &H10
    Public Const I1_LATERALRANGEB As Byte = &H8
    Public Const I1_LATERALRANGEA As Byte = &HF7
    Public Const I1_DAC_LE As Byte = &H4
    Public Const I1_RAMPON As Byte = &H2
    Public Const I1_RAMPOFF As Byte = &HFD
    Public Const I1_DEPTHCONTROL As Byte = &H1
    Public Const I1_FORCECONTROL As Byte = &HFE 'BITMASKS STOP
    '
    Public Const I_T_FORWARDLIMIT As Byte = 128 'hex  10000000
    Public Const I_T_REVERSELIMIT As Byte = 64 'hex  01000000
    Public Const I_Z_FORWARDLIMIT As Byte = 32 'hex  00100000
    Public Const I_Z_REVERSELIMIT As Byte = 16 'hex  00010000
    Public Const I_Y_FORWARDLIMIT As Byte = 8 'hex  00001000
    Public Const I_Y_REVERSELIMIT As Byte = 4 'hex  00000100
    Public Const I_X_FORWARDLIMIT As Byte = 2 'hex  00000010
    Public Const I_X_REVERSELIMIT As Byte = 1 'hex  00000001
    '
    Public Const I_X_STEPPER_ON As Byte = 128
    Public Const I_X_STEPPER_OFF As Byte = 127
    Public Const I_Y_STEPPER_ON As Byte = 128
    Public Const I_Y_STEPPER_OFF As Byte = 127
    Public Const I_Z_STEPPER_ON As Byte = 64
    Public Const I_Z_STEPPER_OFF As Byte = 191
    Public Const I_Z_STEP_HI As Byte = 32
    Public Const I_Z_STEP_LO As Byte = 223
    Public Const I1_DEPTHRANGEB As Byte = 16
    Public Const I1_DEPTHRANGEA As Byte = 239
    Public Const I_Y_STEP_HI As Byte = 8
    Public Const I_Y_STEP_LO As Byte = 247
    Public Const I_X_REVERSE As Byte = 4
    Public Const I_X_FORWARD As Byte = 251
    Public Const I_Y_REVERSE As Byte = 4
    Public Const I_Y_FORWARD As Byte = 251
    Public Const I_Z_REVERSE As Byte = 4
    Public Const I_Z_FORWARD As Byte = 251
    Public Const I_X_STEP_HI As Byte = 2
    Public Const I_X_STEP_LO As Byte = 253
    Public Const I1_FORCERANGEB As Byte = 1
    Public Const I1_FORCERANGEA As Byte = 254 'BITMASKS STOP
    ' 
    ' **********************************************************
    ' UMIS2001 3D STAGE   -  MICROMATE LINEAR STAGES
    '
    Public Const Z_MOTOR_DOWN_BUTTON As Byte = 128 'hex 10000000
    Public Const Z_FORWARD_LIMIT As Byte = 64 'hex 1000000
    Public Const Z_REVERSE_LIMIT As Byte = 32 'hex 100000
    Public Const X_REVERSE_LIMIT As Byte = 16 'hex 10000
    Public Const X_FORWARD_LIMIT As Byte = 8 'hex 1000
    Public Const X_MOTOR_RET As Byte = 4 'hex 100
    Public Const Z_MOTOR_RET As Byte = 2 'hex 10
    Public Const M_PANICSWITCH As Byte = 1 'hex 1
    Public Const Y_MOTOR_RET As Byte = 128 'hex 10000000
    Public Const Y_FORWARD_LIMIT As Byte = 64 'hex 1000000
    Public Const Y_REVERSE_LIMIT As Byte = 32 'hex 100000
    Public Const X_MOTOR_LEFT_BUTTON As Byte = 16 'hex 10000
    Public Const X_MOTOR_RIGHT_BUTTON As Byte = 8 'hex 1000
    Public Const Y_MOTOR_BACK_BUTTON As Byte = 4 'hex 100
    Public Const Y_MOTOR_FORWARD_BUTTON As Byte = 2 'hex 10
    Public Const Z_MOTOR_UP_BUTTON As Byte = 1 'hex 1
    ''' <summary>
    ''' The drive and LED values use bits 0 to 5 only; 128 and 64 are not used in this set.
    ''' </summary>
    Public Const Y_MOTOR_DRIVE As Byte = 32
    Public Const Y_LED As Byte = 16
    Public Const X_LED As Byte = 8
    Public Const Z_LED As Byte = 4
    Public Const X_MOTOR_DRIVE As Byte = 2
    Public Const Z_MOTOR_DRIVE As Byte = 1
    '
    ' **********************************************************
    ' CONSTANT INSTRUMENT FLAGS
    ' 
    Public Const DOMAIN_ALIAS_RID_ADMINS As Integer = 544

    Public Const DOMAIN_ALIAS_RID_USERS As Integer = 545

    Public Const DOMAIN_ALIAS_RID_GUESTS As Integer = 546

    Public Const DOMAIN_ALIAS_RID_POWER_USERS As Integer = 547

    Public Const DOMAIN_ALIAS_RID_ACCOUNT_OPS As Integer = 548

    Public Const DOMAIN_ALIAS_RID_SYSTEM_OPS As Integer = 549

    Public Const DOMAIN_ALIAS_RID_PRINT_OPS As Integer = 550

    Public Const DOMAIN_ALIAS_RID_BACKUP_OPS As Integer = 551

    Public Const DOMAIN_ALIAS_RID_REPLICATOR As Integer = 552

    Public Const WM_NCLBUTTONDOWN As Integer = &HA1

    Public Const HTCAPTION As Short = 2

    Public gblUserCancelled As Boolean
    Public gblProcessCancelled As Boolean
    Public State As InstrumentStatus
    Public Setup As InstrumentParameters
    Public Test As TestParameters
    Public SerialMotion As SerialMotionCommands

#End Region

End Module
