' Models one measurement channel of an instrument (force, depth or an auxiliary input), keeping
' its configuration, latest voltages, zero references and range state in public fields that the
' rest of the program reads and writes directly. SensorSettingsDefine loads a preset. CheckRange
' chooses the range switch position and retakes zero voltages when the range changes. Tare zeroes
' the channel, handing offset-DAC trimming and optional comparator tuning to SensorTrim.
' ReadSensorValue and ReadStaticValue then turn the current voltages into readings against those
' zeros. Most methods branch on Setup.InstrumentHardwareFitted: with hardware they call
' AcquireReadChannels and read the Volts fields; without it they simulate or copy values instead.
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' All state is public fields and there is no constructor, so a new instance holds only zero, False
''' or Nothing until SensorSettingsDefine fills it in.
''' </summary>
Public Class obj_Sensor
    Public SensorID As String
    Public SensorInstalled As Boolean
    Public SensorReference As String
    ''' <summary>
    ''' SensorType, not the preset name passed to SensorSettingsDefine, is what ReadSensorValue
    ''' switches on and what the log and progress messages print. The AE, AI and Temp presets all
    ''' store "Option" here.
    ''' </summary>
    Public SensorType As String
    Public SensorUnits As String
    ''' <summary>
    ''' Set by SensorTrim to the whole seconds a trim took, measured with DateDiff between two times
    ''' of day. A cancelled trim leaves it unchanged.
    ''' </summary>
    Public SensorTimeToZero As Single
    ''' <summary>
    ''' True once the channel has a usable zero. Tare sets it only for "Valid" or "Timeout" results,
    ''' and CheckRange clears it whenever the range changes or a reset is requested. While it is
    ''' False, ReadSensorValue falls back to the direct sensor voltage.
    ''' </summary>
    Public SensorInitialised As Boolean
    Public SensorRange As Single
    ''' <summary>
    ''' Range switch positions A, B and C. CheckRange stores the chosen one in PresentRangeSwitch
    ''' and sets PresentRange to SensorRange times it, so the presets' 1, 10 and 100 on a
    ''' SensorRange of 1 give ranges of 1, 10 and 100.
    ''' </summary>
    Public RangeMultiplierA As Single
    Public RangeMultiplierB As Single
    Public RangeMultiplierC As Single
    ''' <summary>
    ''' Calibration factors paired with ranges A, B and C. D is used only for the direct sensor
    ''' voltage in ReadSensorValue and ReadStaticValue. CheckRange forces PresentCalFactor to 1 for
    ''' the "ForceCal" and "DepthCal" indenter types.
    ''' </summary>
    Public RangeCalFactor_A As Single
    Public RangeCalFactor_B As Single
    Public RangeCalFactor_C As Single
    Public RangeCalFactor_D As Single
    ''' <summary>
    ''' Stability times PresentRangeSwitch is the drift limit, in SensorUnits per second, that
    ''' SensorTrim waits for before it starts trimming.
    ''' </summary>
    Public Stability As Single
    Public Compliance As Single
    Public Stiffness As Single
    Public FilterOn As Boolean
    ''' <summary>
    ''' Proportional gain applied to each error in SensorTrim's fine trimming and comparator tuning
    ''' steps.
    ''' </summary>
    Public OffsetKP As Single
    ''' <summary>
    ''' Default zero tolerance that Tare substitutes when the caller passes 0. SensorTrim reads it
    ''' as a percentage of the 2 × IORefVolts span.
    ''' </summary>
    Public TareTolerance As Single
    Public ContactTolerance As Single
    Public CollisionSensitivity As Single
    Public ControlMethodAdjustment As Single
    ''' <summary>
    ''' SensorTrim compares ChannelCoarse with ChannelUnfiltered; when they are equal it skips the
    ''' gain measurement and uses a gain of 1. ChannelAmpGain scales the full-scale value given to
    ''' VoltsToData for direct readings and converts channel volts into offset-DAC volts during
    ''' trimming.
    ''' </summary>
    Public ChannelCoarse As Integer
    Public ChannelSensor As Integer
    Public ChannelUnfiltered As Integer
    Public ChannelFiltered As Integer
    Public ChannelAmpGain As Single
    ''' <summary>
    ''' DACOffsetID selects the DAC written by DACSetOff, which maps the requested volts through the
    ''' slope and intercept and records the uncalibrated request in DACOffsetSetVolts.
    ''' DACOffTargetFactor sets Tare's trim target as a fraction of IORefVolts.
    ''' </summary>
    Public DACOffsetID As Integer
    Public DACOffTargetFactor As Single
    Public DACOffsetCalFactorSlope As Single
    Public DACOffsetCalFactorIntercept As Single
    Public DACOffsetSetVolts As Single
    ''' <summary>
    ''' CounterInput is the hardware counter driven by CounterStart, CounterRead and CounterStop.
    ''' CounterActive tracks whether it has been started, and CounterCounts is the count CounterRead
    ''' builds on when there is no hardware.
    ''' </summary>
    Public CounterInput As Integer
    Public CounterActive As Boolean
    Public CounterCounts As Integer
    Public ValuePresent As Single
    Public ValueRequested As Single
    Public ValueMaximum As Single
    Public ValuePrevious As Single
    Public ValueZero As Single
    Public ValueDirect As Single
    Public ValueCalculated As Single
    Public VoltsSensor As Single
    ''' <summary>
    ''' VoltsSensorZero serves direct reads at the "Surface" or "Gap" positions and is overwritten
    ''' by every Tare. VoltsSensorStaticZero is set only when CheckRange changes or resets the
    ''' range, and it serves ReadStaticValue and direct reads at other positions.
    ''' </summary>
    Public VoltsSensorZero As Single
    Public VoltsSensorStaticZero As Single
    Public VoltsCoarse As Single
    Public VoltsCoarseZero As Single
    Public VoltsUnfiltered As Single
    Public VoltsUnfilteredZero As Single
    Public VoltsFiltered As Single
    Public VoltsFilteredZero As Single
    Public VoltsSurface As Single
    ''' <summary>
    ''' PresentRange is the full-scale value passed to VoltsToData. PresentRangeSwitch holds the
    ''' active multiplier: it is compared with RangeMultiplierA, B and C to choose the label, and it
    ''' divides the allowed voltage window in ValidSensorSetting.
    ''' </summary>
    Public PresentRange As Single
    Public PresentCalFactor As Single
    Public PresentRangeSwitch As Single
    Public PresentRangeLabel As String
    Public PresentPosition As Single
    ''' <summary>
    ''' Ratio of filtered to unfiltered volts, measured during SensorTrim's gain step; it is 1 when
    ''' the unfiltered reading is exactly zero.
    ''' </summary>
    Public FilterAdjustment As Single
    ''' <summary>
    ''' Voltage window for a reading on range A. ValidSensorSetting and CheckRange divide both ends
    ''' by the switch multiplier, so Force's 5 to 8.5 V becomes 0.5 to 0.85 V on a multiplier of 10.
    ''' </summary>
    Public AllowedLowerLimitVolts As Single
    Public AllowedUpperLimitVolts As Single

    ''' <summary>
    ''' Loads a full preset for the named sensor kind, clearing readings and zeros and putting the
    ''' channel on range A with SensorInitialised False. An unrecognised SensorSpec matches no case
    ''' and leaves every field as it was. Fields the presets do not assign, such as
    ''' VoltsSensorStaticZero and ValueDirect, are never touched here.
    ''' </summary>
    Public Sub SensorSettingsDefine(ByVal SensorSpec As String)

        Select Case SensorSpec
            Case "Force"
                SensorID = " "
                SensorInstalled = True
                SensorReference = "Top"
                SensorType = "Force"
                SensorUnits = "mN"
                SensorTimeToZero = 0
                SensorRange = 1
                RangeMultiplierA = 1
                RangeMultiplierB = 10
                RangeMultiplierC = 100
                RangeCalFactor_A = 1
                RangeCalFactor_B = 1
                RangeCalFactor_C = 1
                RangeCalFactor_D = 1
                Stability = 1
                Compliance = 1
                Stiffness = 1
                FilterOn = True
                OffsetKP = 0.4
                TareTolerance = 0.01
                ContactTolerance = 0.01
                CollisionSensitivity = 0.85
                ControlMethodAdjustment = 1
                ChannelCoarse = ADC_CH3
                ChannelSensor = ADC_CH3
                ChannelUnfiltered = ADC_CH4
                ChannelFiltered = ADC_CH5
                ChannelAmpGain = 12.5
                DACOffsetID = DAC_5
                DACOffTargetFactor = 0.95
                DACOffsetCalFactorSlope = 1
                DACOffsetCalFactorIntercept = 0
                DACOffsetSetVolts = 0
                CounterInput = CTR_0
                CounterActive = False
                CounterCounts = 0
                SensorInitialised = False
                ValuePresent = 0
                ValueRequested = 0
                ValueMaximum = 0
                ValuePrevious = 0
                ValueZero = 0

                VoltsSensor = 0
                VoltsSensorZero = 0
                VoltsCoarse = 0
                VoltsCoarseZero = 0
                VoltsUnfiltered = 0
                VoltsUnfilteredZero = 0
                VoltsFiltered = 0
                VoltsFilteredZero = 0
                ' PresentRange starts at a preset value, but CheckRange replaces it with
                ' SensorRange times the multiplier once a range is chosen, for example 1 × 1 = 1
                ' on range A.
                PresentRange = 50
                ' Both are copied from the range A values assigned above, so these lines must stay
                ' after those assignments.
                PresentCalFactor = RangeCalFactor_A
                PresentRangeSwitch = RangeMultiplierA
                PresentRangeLabel = "Range A"
                FilterAdjustment = 1
                ' Force has a positive window, while Depth and the auxiliary presets use negative
                ' or symmetric ones, so the expected sign of a good reading depends on the preset.
                AllowedLowerLimitVolts = 5
                AllowedUpperLimitVolts = 8.5

            Case "Depth"
                SensorID = " "
                SensorInstalled = True
                SensorReference = "Top"
                SensorType = "Depth"
                SensorUnits = "um"
                SensorTimeToZero = 0
                SensorRange = 1
                RangeMultiplierA = 1
                RangeMultiplierB = 10
                RangeMultiplierC = 100
                RangeCalFactor_A = 1
                RangeCalFactor_B = 1
                RangeCalFactor_C = 1
                RangeCalFactor_D = 1
                Stability = 1
                Compliance = 1
                Stiffness = 1
                FilterOn = True
                OffsetKP = 0.4
                TareTolerance = 0.01
                ContactTolerance = 0.01
                CollisionSensitivity = 0.85
                ControlMethodAdjustment = 5 '= 2 DB2000/5; = 5 for DB3000
                ChannelCoarse = ADC_CH0
                ChannelSensor = ADC_CH0
                ChannelUnfiltered = ADC_CH1
                ChannelFiltered = ADC_CH2
                ' Depth's gain of 70 against Force's 12.5 makes its trim steps smaller: a 1 V
                ' error moves the offset DAC by 0.4 × 1 / 70 ≈ 0.0057 V in SensorTrim's
                ' proportional step.
                ChannelAmpGain = 70
                DACOffsetID = DAC_6
                DACOffTargetFactor = 0.95
                DACOffsetCalFactorSlope = 1
                DACOffsetCalFactorIntercept = 0
                DACOffsetSetVolts = 0
                CounterInput = CTR_0
                CounterActive = False
                CounterCounts = 0
                SensorInitialised = False
                ValuePresent = 0
                ValueRequested = 0
                ValueMaximum = 0
                ValuePrevious = 0
                ValueZero = 0

                VoltsSensor = 0
                VoltsSensorZero = 0
                VoltsCoarse = 0
                VoltsCoarseZero = 0
                VoltsUnfiltered = 0
                VoltsUnfilteredZero = 0
                VoltsFiltered = 0
                VoltsFilteredZero = 0
                PresentRange = 2
                PresentCalFactor = RangeCalFactor_A
                PresentRangeSwitch = RangeMultiplierA
                PresentRangeLabel = "Range A"
                FilterAdjustment = 1
                AllowedLowerLimitVolts = -9.8
                AllowedUpperLimitVolts = -4

            ' The Option window of ±9.5 V is symmetric. If CheckRange's automatic search tests it,
            ' the range B and C windows nest inside range A's instead of being disjoint, so the
            ' last matching range wins.
            Case "Option"
                SensorID = " "
                SensorInstalled = True
                SensorReference = "Top"
                SensorType = "Option"
                SensorUnits = " "
                SensorTimeToZero = 0
                SensorRange = 1
                RangeMultiplierA = 1
                RangeMultiplierB = 10
                RangeMultiplierC = 100
                RangeCalFactor_A = 1
                RangeCalFactor_B = 1
                RangeCalFactor_C = 1
                RangeCalFactor_D = 1
                Stability = 1
                Compliance = 1
                Stiffness = 1
                FilterOn = True
                OffsetKP = 0.4
                TareTolerance = 0.01
                ContactTolerance = 0.01
                CollisionSensitivity = 0.85
                ControlMethodAdjustment = 1
                ChannelCoarse = ADC_CH15
                ChannelSensor = ADC_CH15
                ChannelUnfiltered = ADC_CH14
                ChannelFiltered = ADC_CH13
                ChannelAmpGain = 10
                DACOffsetID = DAC_7
                DACOffTargetFactor = 0.95
                DACOffsetCalFactorSlope = 1
                DACOffsetCalFactorIntercept = 0
                DACOffsetSetVolts = 0
                CounterInput = CTR_0
                CounterActive = False
                CounterCounts = 0
                SensorInitialised = False
                ValuePresent = 0
                ValueRequested = 0
                ValueMaximum = 0
                ValuePrevious = 0
                ValueZero = 0

                VoltsSensor = 0
                VoltsSensorZero = 0
                VoltsCoarse = 0
                VoltsCoarseZero = 0
                VoltsUnfiltered = 0
                VoltsUnfilteredZero = 0
                VoltsFiltered = 0
                VoltsFilteredZero = 0
                PresentRange = 1
                PresentCalFactor = RangeCalFactor_A
                PresentRangeSwitch = RangeMultiplierA
                PresentRangeLabel = "Range A"
                FilterAdjustment = 1
                AllowedLowerLimitVolts = -9.5
                AllowedUpperLimitVolts = 9.5

            ' The AESensor, AISensor and TempSensor presets store SensorType "Option" and give all
            ' four channel fields the same channel number with unity amplifier gain. SensorTrim
            ' therefore takes its skip-the-gain-check path for them.
            Case "AESensor"
                SensorID = " "
                SensorInstalled = True
                SensorReference = "Top"
                SensorType = "Option"
                SensorUnits = " "
                SensorTimeToZero = 0
                SensorRange = 1
                RangeMultiplierA = 1
                RangeMultiplierB = 10
                RangeMultiplierC = 100
                RangeCalFactor_A = 1
                RangeCalFactor_B = 1
                RangeCalFactor_C = 1
                RangeCalFactor_D = 1
                Stability = 1
                Compliance = 1
                Stiffness = 1
                FilterOn = True
                OffsetKP = 0.4
                TareTolerance = 0.01
                ContactTolerance = 0.01
                CollisionSensitivity = 0.85
                ControlMethodAdjustment = 1
                ChannelCoarse = ADC_CH11
                ChannelSensor = ADC_CH11
                ChannelUnfiltered = ADC_CH11
                ChannelFiltered = ADC_CH11
                ChannelAmpGain = 1
                DACOffsetID = DAC_7
                DACOffTargetFactor = 0.95
                DACOffsetCalFactorSlope = 1
                DACOffsetCalFactorIntercept = 0
                DACOffsetSetVolts = 0
                CounterInput = CTR_0
                CounterActive = False
                CounterCounts = 0
                SensorInitialised = False
                ValuePresent = 0
                ValueRequested = 0
                ValueMaximum = 0
                ValuePrevious = 0
                ValueZero = 0

                VoltsSensor = 0
                VoltsSensorZero = 0
                VoltsCoarse = 0
                VoltsCoarseZero = 0
                VoltsUnfiltered = 0
                VoltsUnfilteredZero = 0
                VoltsFiltered = 0
                VoltsFilteredZero = 0
                PresentRange = 1
                PresentCalFactor = RangeCalFactor_A
                PresentRangeSwitch = RangeMultiplierA
                PresentRangeLabel = "Range A"
                FilterAdjustment = 1
                AllowedLowerLimitVolts = -8
                AllowedUpperLimitVolts = -4


            Case "AISensor"
                SensorID = " "
                SensorInstalled = True
                SensorReference = "Top"
                SensorType = "Option"
                SensorUnits = " "
                SensorTimeToZero = 0
                SensorRange = 1
                RangeMultiplierA = 1
                RangeMultiplierB = 10
                RangeMultiplierC = 100
                RangeCalFactor_A = 1
                RangeCalFactor_B = 1
                RangeCalFactor_C = 1
                RangeCalFactor_D = 1
                Stability = 1
                Compliance = 1
                Stiffness = 1
                FilterOn = True
                OffsetKP = 0.4
                TareTolerance = 0.01
                ContactTolerance = 0.01
                CollisionSensitivity = 0.85
                ControlMethodAdjustment = 1
                ChannelCoarse = ADC_CH0
                ChannelSensor = ADC_CH0
                ChannelUnfiltered = ADC_CH0
                ChannelFiltered = ADC_CH0
                ChannelAmpGain = 1
                DACOffsetID = DAC_7
                DACOffTargetFactor = 0.95
                DACOffsetCalFactorSlope = 1
                DACOffsetCalFactorIntercept = 0
                DACOffsetSetVolts = 0
                CounterInput = CTR_0
                CounterActive = False
                CounterCounts = 0
                SensorInitialised = False
                ValuePresent = 0
                ValueRequested = 0
                ValueMaximum = 0
                ValuePrevious = 0
                ValueZero = 0

                VoltsSensor = 0
                VoltsSensorZero = 0
                VoltsCoarse = 0
                VoltsCoarseZero = 0
                VoltsUnfiltered = 0
                VoltsUnfilteredZero = 0
                VoltsFiltered = 0
                VoltsFilteredZero = 0
                PresentRange = 1
                PresentCalFactor = RangeCalFactor_A
                PresentRangeSwitch = RangeMultiplierA
                PresentRangeLabel = "Range A"
                FilterAdjustment = 1
                AllowedLowerLimitVolts = -8
                AllowedUpperLimitVolts = -4

            ' TempSensor differs from AISensor in its channel and in a SensorRange and
            ' PresentRange of 20.
            Case "TempSensor"
                SensorID = " "
                SensorInstalled = True
                SensorReference = "Top"
                SensorType = "Option"
                SensorUnits = " "
                SensorTimeToZero = 0
                SensorRange = 20
                RangeMultiplierA = 1
                RangeMultiplierB = 10
                RangeMultiplierC = 100
                RangeCalFactor_A = 1
                RangeCalFactor_B = 1
                RangeCalFactor_C = 1
                RangeCalFactor_D = 1
                Stability = 1
                Compliance = 1
                Stiffness = 1
                FilterOn = True
                OffsetKP = 0.4
                TareTolerance = 0.01
                ContactTolerance = 0.01
                CollisionSensitivity = 0.85
                ControlMethodAdjustment = 1
                ChannelCoarse = ADC_CH12
                ChannelSensor = ADC_CH12
                ChannelUnfiltered = ADC_CH12
                ChannelFiltered = ADC_CH12
                ChannelAmpGain = 1
                DACOffsetID = DAC_7
                DACOffTargetFactor = 0.95
                DACOffsetCalFactorSlope = 1
                DACOffsetCalFactorIntercept = 0
                DACOffsetSetVolts = 0
                CounterInput = CTR_0
                CounterActive = False
                CounterCounts = 0
                SensorInitialised = False
                ValuePresent = 0
                ValueRequested = 0
                ValueMaximum = 0
                ValuePrevious = 0
                ValueZero = 0

                VoltsSensor = 0
                VoltsSensorZero = 0
                VoltsCoarse = 0
                VoltsCoarseZero = 0
                VoltsUnfiltered = 0
                VoltsUnfilteredZero = 0
                VoltsFiltered = 0
                VoltsFilteredZero = 0
                PresentRange = 20
                PresentCalFactor = RangeCalFactor_A
                PresentRangeSwitch = RangeMultiplierA
                PresentRangeLabel = "Range A"
                FilterAdjustment = 1
                AllowedLowerLimitVolts = -8
                AllowedUpperLimitVolts = -4


        End Select


    End Sub

    ''' <summary>
    ''' Returns True when the sensor voltage lies inside the allowed window scaled to the present
    ''' range. It takes a second reading before returning False, so one stray sample does not fail
    ''' the check. For example, Depth on a multiplier of 10 accepts −0.98 to −0.4 V. Without
    ''' hardware it always returns True.
    ''' </summary>
    Public Function ValidSensorSetting() As Boolean

        ValidSensorSetting = False
        If Setup.InstrumentHardwareFitted Then
            AcquireReadChannels()
            If VoltsSensor >= (AllowedLowerLimitVolts / PresentRangeSwitch) And VoltsSensor <= (AllowedUpperLimitVolts / PresentRangeSwitch) Then
                ValidSensorSetting = True
            Else
                AcquireReadChannels()
                If VoltsSensor >= (AllowedLowerLimitVolts / PresentRangeSwitch) And VoltsSensor <= (AllowedUpperLimitVolts / PresentRangeSwitch) Then
                    ValidSensorSetting = True
                Else
                    ValidSensorSetting = False
                End If
            End If
        Else
            ValidSensorSetting = True
        End If

    End Function

    ''' <summary>
    ''' Chooses the range switch position and returns the multiplier in use. It acts only with
    ''' hardware and with State.IndenterPosition "WorkingD"; in other positions it just returns
    ''' PresentRangeSwitch. Without hardware a nonzero NewRange is adopted directly, and a zero
    ''' NewRange returns 0. Any range change clears SensorInitialised and retakes the zero voltages,
    ''' so ReadSensorValue uses the direct voltage until the next successful Tare.
    ''' </summary>
    Public Function CheckRange _
       (ByVal SensorString As String, _
        ByRef NewRange As Single, Optional ByVal WithReset As Boolean = False) As Single

        If Setup.InstrumentHardwareFitted Then
            If State.IndenterPosition = "WorkingD" Then
                ' With WithReset the offset DAC is driven to 0 V and left to settle before the
                ' channel is read, for 1 on Depth and 0.2 on other types.
                If WithReset Then
                    DACSetOff(0)
                    If SensorType = "Depth" Then
                        Wait(1)
                    Else
                        Wait(0.2)
                    End If
                    SensorInitialised = False   ' so the offset is re-calculated next time the sensor is zeroed
                End If
                CheckRange = 0
                AcquireReadChannels()
                ' The automatic search runs only for the "UMIS" application with a SensorString
                ' other than "Option". Every other case switches only when an explicit NewRange is
                ' given.
                If Setup.SoftwareApplication = "UMIS" And SensorString <> "Option" Then
                    ' Try as many Range Switch positions as necessary to measure signal
                    ' Check from most sensitive to least sensitive
                    If VoltsSensor >= AllowedLowerLimitVolts And VoltsSensor <= AllowedUpperLimitVolts Then
                        ' Range A's window is the unscaled limits. Zeros are retaken only on an
                        ' actual change of switch or on a reset, after a 0.5 wait and a fresh
                        ' acquisition. That acquisition also updates VoltsSensor for the B and C
                        ' tests that follow.
                        If PresentRangeSwitch <> RangeMultiplierA Or WithReset Then
                            SensorInitialised = False   ' so the offset is re-calculated next time the sensor is zeroed
                            Wait(0.5)
                            AcquireReadChannels()
                            VoltsSensorZero = VoltsSensor
                            VoltsSensorStaticZero = VoltsSensor
                        End If
                        PresentRange = SensorRange * RangeMultiplierA
                        PresentRangeSwitch = RangeMultiplierA
                        PresentCalFactor = RangeCalFactor_A
                    End If
                    ' The tests run A, then B, then C, and each match overwrites the last, so the
                    ' most sensitive window containing the reading wins; if none contains it, the
                    ' range is left as it was. With Force limits of 5–8.5 V, 6 V picks A, 0.6 V
                    ' picks B, 0.06 V picks C and 2 V picks none.
                    If VoltsSensor >= (AllowedLowerLimitVolts / RangeMultiplierB) And VoltsSensor <= (AllowedUpperLimitVolts / RangeMultiplierB) Then
                        If PresentRangeSwitch <> RangeMultiplierB Or WithReset Then
                            SensorInitialised = False   ' so the offset is re-calculated next time the sensor is zeroed
                            Wait(0.5)
                            AcquireReadChannels()
                            VoltsSensorZero = VoltsSensor
                            VoltsSensorStaticZero = VoltsSensor
                        End If
                        PresentRange = SensorRange * RangeMultiplierB
                        PresentRangeSwitch = RangeMultiplierB
                        PresentCalFactor = RangeCalFactor_B
                    End If
                    If VoltsSensor >= (AllowedLowerLimitVolts / RangeMultiplierC) And VoltsSensor <= (AllowedUpperLimitVolts / RangeMultiplierC) Then
                        ' Unlike the A and B steps, the C step takes its zeros from the reading
                        ' already in hand, with no wait and no fresh acquisition.
                        If PresentRangeSwitch <> RangeMultiplierC Or WithReset Then
                            SensorInitialised = False   ' so the offset is re-calculated next time the sensor is zeroed
                            VoltsSensorZero = VoltsSensor
                            VoltsSensorStaticZero = VoltsSensor
                        End If
                        PresentRange = SensorRange * RangeMultiplierC
                        PresentRangeSwitch = RangeMultiplierC
                        PresentCalFactor = RangeCalFactor_C
                    End If

                Else

                    ' Explicit switching handles only ranges A and B; a NewRange of 0, or of any
                    ' other value, leaves the range as it is. The physical switch is set through
                    ' SetRangeSwitch only for "IBIS" or "MFR", with a 0.2 settle.
                    If NewRange <> 0 Then
                        ' Zeros and SensorInitialised change only when switching from the other
                        ' range. Asking for the range already in use just refreshes PresentRange
                        ' and PresentCalFactor.
                        If NewRange = RangeMultiplierA Then
                            If PresentRangeSwitch = RangeMultiplierB Then
                                SensorInitialised = False   ' so the offset is re-calculated next time the sensor is zeroed
                                If Setup.InstrumentHardwareFitted And (Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR") Then
                                    SetRangeSwitch(SensorType, RangeMultiplierA)
                                    Wait(0.2)
                                End If
                                AcquireReadChannels()
                                VoltsSensorZero = VoltsSensor
                                VoltsSensorStaticZero = VoltsSensor
                            End If
                            PresentRange = SensorRange * RangeMultiplierA
                            PresentRangeSwitch = RangeMultiplierA
                            PresentCalFactor = RangeCalFactor_A
                        End If

                        If NewRange = RangeMultiplierB Then
                            If PresentRangeSwitch = RangeMultiplierA Then
                                SensorInitialised = False   ' so the offset is re-calculated next time the sensor is zeroed
                                If Setup.InstrumentHardwareFitted And (Setup.SoftwareApplication = "IBIS" Or Setup.SoftwareApplication = "MFR") Then
                                    SetRangeSwitch(SensorType, RangeMultiplierB)
                                    Wait(0.2)
                                End If
                                AcquireReadChannels()
                                VoltsSensorZero = VoltsSensor
                                VoltsSensorStaticZero = VoltsSensor
                            End If
                            PresentRange = SensorRange * RangeMultiplierB
                            PresentRangeSwitch = RangeMultiplierB
                            PresentCalFactor = RangeCalFactor_B
                        End If

                    End If
                    ' On this path a reset retakes both zeros from the last reading even when the
                    ' switch did not move.
                    If WithReset Then
                        VoltsSensorZero = VoltsSensor
                        VoltsSensorStaticZero = VoltsSensor
                    End If
                End If    'If UMIS or other software
                ' Calibration indenter types always use a unity factor, overriding the one just
                ' chosen.
                If Test.IndenterType = "ForceCal" Or Test.IndenterType = "DepthCal" Then
                    PresentCalFactor = 1
                End If
                CheckRange = PresentRangeSwitch
            Else
                CheckRange = PresentRangeSwitch
            End If    ' if indenter is in working positon
        Else
            ' Without hardware, a nonzero NewRange becomes the switch value without being checked
            ' against the three multipliers.
            If NewRange <> 0 Then
                CheckRange = NewRange
                PresentRangeSwitch = NewRange
                PresentRange = SensorRange * PresentRangeSwitch
            End If
        End If    ' if instrument is fitted

    End Function

    ''' <summary>
    ''' Converts the present voltages into a sensor reading through VoltsToData. The filtered
    ''' voltage on the present range is used only when the sensor is initialised and the filtered
    ''' magnitude is within 99% of IORefVolts (9.9 V at 10 V). Otherwise the direct sensor voltage
    ''' is used, with RangeCalFactor_D and a full scale of PresentRange × ChannelAmpGain. Without
    ''' hardware the call goes to CalculateForce or CalculateDepth with ContactMode and SensorValue
    ''' passed on, and any other SensorType returns 0.
    ''' </summary>
    Public Function ReadSensorValue(ByRef ContactMode As String, ByRef SensorValue As Single) As Single

        ReadSensorValue = 0
        If Setup.InstrumentHardwareFitted Then
            If Math.Abs(VoltsFiltered) > Math.Abs(0.99 * Setup.IORefVolts) Or Not SensorInitialised Then
                ' if value on filter is saturating or sensor is not initialised then read the direct channel
                If State.IndenterPosition = "Surface" Or State.IndenterPosition = "Gap" Then
                    ' At the "Surface" or "Gap" positions the Tare zero is the reference; at any
                    ' other position the static zero kept by CheckRange is used.
                    ReadSensorValue = VoltsToData(VoltsSensor, RangeCalFactor_D, VoltsSensorZero, PresentRange * ChannelAmpGain)
                Else
                    ReadSensorValue = VoltsToData(VoltsSensor, RangeCalFactor_D, VoltsSensorStaticZero, PresentRange * ChannelAmpGain)
                End If
                PresentRangeLabel = "Direct"
                ' For a nonzero IORefVolts the IORefVolts terms cancel, so these thresholds are
                ' fixed at +9.8 V and −9.8 V whatever the reference voltage. Past them the label
                ' reads "Over" or "Under" instead of "Direct".
                If VoltsSensor > 0.98 * Setup.IORefVolts * 10 / Setup.IORefVolts Then PresentRangeLabel = "Over"
                If VoltsSensor < 0.98 * -Setup.IORefVolts * 10 / Setup.IORefVolts Then PresentRangeLabel = "Under"
            Else
                ReadSensorValue = VoltsToData(VoltsFiltered, PresentCalFactor, VoltsFilteredZero, PresentRange)


                ' The label follows the switch value. If the switch matches none of the three
                ' multipliers, the previous label is kept.
                If PresentRangeSwitch = RangeMultiplierA Then
                    PresentRangeLabel = "Range A"
                ElseIf PresentRangeSwitch = RangeMultiplierB Then
                    PresentRangeLabel = "Range B"
                ElseIf PresentRangeSwitch = RangeMultiplierC Then
                    PresentRangeLabel = "Range C"
                End If
            End If
        Else

            Select Case SensorType
                Case "Force"
                    ReadSensorValue = CalculateForce(ContactMode, SensorValue)
                Case "Depth"
                    ReadSensorValue = CalculateDepth(ContactMode, SensorValue)
                Case Else
                    ReadSensorValue = 0
            End Select
        End If

    End Function

    ''' <summary>
    ''' Reads the direct sensor voltage against the static zero, whatever the initialisation or
    ''' filter state. Without hardware the difference from the zero is first multiplied by the
    ''' switch value and then converted with a unity factor on SensorRange instead of PresentRange;
    ''' for example, (0.5 − 0.1) × 10 = 4.0 before conversion.
    ''' </summary>
    Public Function ReadStaticValue() As Single
        If Setup.InstrumentHardwareFitted Then

            ReadStaticValue = VoltsToData(VoltsSensor, RangeCalFactor_D, VoltsSensorStaticZero, PresentRange * ChannelAmpGain)
        Else
            ReadStaticValue = (VoltsSensor - VoltsSensorStaticZero) * PresentRangeSwitch
            ReadStaticValue = VoltsToData(ReadStaticValue, 1, 0, SensorRange * ChannelAmpGain)
        End If
    End Function

    ''' <summary>
    ''' Zeroes the channel and returns "Valid", "Timeout" or "Failed" with hardware, and "Valid"
    ''' without it. The instrument timer is disabled for the duration and re-enabled at the end.
    ''' ReferenceString and ZeroTolerance are ByRef, so the defaults filled in here ("C" and
    ''' TareTolerance) reach the caller. After any hardware tare, all four zero voltages are taken
    ''' from the current readings, even when trimming failed.
    ''' </summary>
    Public Function Tare _
       (ByVal TareMode As String, _
        ByRef ReferenceString As String, _
        ByRef ZeroTolerance As Single, _
        ByRef ComparatorTuning As Boolean) _
        As String

        Tare = "Invalid"
        Dim TargetVolts As Single
        SensorInitialised = False
        Dim TempString As String = "Disabled"
        InstrumentTimer(TempString)
        LogActivity("Zeroing " + SensorType + " (" + ReferenceString + ")...", False, False, False, State.LogTextColour)
        If ReferenceString = "" Then ReferenceString = "C"
        ' A zero tolerance means the preset should be used, and TareTolerance is written back into
        ' the caller's variable.
        If ZeroTolerance = 0 Then ZeroTolerance = TareTolerance
        Tare = "Valid"
        If Setup.InstrumentHardwareFitted Then
            Select Case TareMode
                ' The three plain modes only take a fresh reading and mark the sensor initialised.
                ' No DAC trimming happens and the result stays "Valid".
                Case "Direct"
                    AcquireReadChannels()
                    SensorInitialised = True
                Case "Unfiltered"
                    AcquireReadChannels()
                    SensorInitialised = True
                Case "Filtered"
                    AcquireReadChannels()
                    SensorInitialised = True

                ' Fast aims at 70% of the DAC target: with IORefVolts 10 and DACOffTargetFactor
                ' 0.95, "T" gives +6.65 V and "C" gives −6.65 V. An unmatched ReferenceString
                ' leaves TargetVolts at 0, so the trim still runs and aims at zero.
                Case "Fast"
                    Select Case ReferenceString
                        Case "T"
                            TargetVolts = Setup.IORefVolts * DACOffTargetFactor * 0.7
                        Case "C"
                            TargetVolts = -Setup.IORefVolts * DACOffTargetFactor * 0.7
                        Case "Z"
                            TargetVolts = 0
                    End Select
                    Tare = SensorTrim(TareMode, TargetVolts, ZeroTolerance, ComparatorTuning)

                ' DAC mode uses the full factor, ±9.5 V in the same example. Here an unmatched
                ' ReferenceString runs no trim at all and the tare reports "Valid".
                Case "DAC"
                    Select Case ReferenceString
                        Case "T"
                            TargetVolts = Setup.IORefVolts * DACOffTargetFactor
                            Tare = SensorTrim(TareMode, TargetVolts, ZeroTolerance, ComparatorTuning)
                        Case "C"
                            TargetVolts = -Setup.IORefVolts * DACOffTargetFactor
                            Tare = SensorTrim(TareMode, TargetVolts, ZeroTolerance, ComparatorTuning)
                        Case "Z"
                            TargetVolts = 0
                            Tare = SensorTrim(TareMode, TargetVolts, ZeroTolerance, ComparatorTuning)
                        ' The "Force" and "Depth" references trim this channel to the other sensor
                        ' object's present filtered voltage. They always use "DAC" mode and never
                        ' tune the comparator.
                        Case "Force"
                            AcquireReadChannels()
                            TargetVolts = ForceSensor.VoltsFiltered
                            Tare = SensorTrim("DAC", TargetVolts, ZeroTolerance, False)
                        Case "Depth"
                            AcquireReadChannels()
                            TargetVolts = DepthSensor.VoltsFiltered
                            Tare = SensorTrim("DAC", TargetVolts, ZeroTolerance, False)
                    End Select
            End Select

            ' "Valid" and "Timeout" both leave the sensor initialised. Any other trim result,
            ' including "Cancelled" and an unchanged "Trimming", becomes "Failed". An unmatched
            ' TareMode skips trimming and so stays "Valid".
            Select Case Tare
                Case "Valid"
                    Tare = "Valid"
                    SensorInitialised = True
                    LogActivity("Zero " + SensorType + " " + Tare, False, False, False, State.LogTextColour)
                Case "Timeout"
                    Tare = "Timeout"
                    SensorInitialised = True
                    LogActivity("Zero " + SensorType + " " + Tare, False, False, False, Color.Red)
                Case Else
                    Tare = "Failed"
                    LogActivity("Zero " + SensorType + " failed.", False, False, False, Color.Red)
                    SensorInitialised = False
            End Select
            ' The zeros are captured after trimming, so later readings are measured from the
            ' trimmed channel outputs.
            VoltsFilteredZero = VoltsFiltered
            VoltsUnfilteredZero = VoltsUnfiltered
            VoltsCoarseZero = VoltsCoarse
            VoltsSensorZero = VoltsSensor

        Else    '#### not fitted - use entire channel for zero ####
            ' Without hardware every zero is taken from VoltsSensor, so all four channels share
            ' one reference.
            VoltsFilteredZero = VoltsSensor
            VoltsUnfilteredZero = VoltsSensor
            VoltsCoarseZero = VoltsSensor
            VoltsSensorZero = VoltsSensor

            LogActivity("Zero " + SensorType + " achieved.", False, False, False, State.LogTextColour)
            Tare = "Valid"
            SensorInitialised = True

        End If
        TempString = "Enabled"
        InstrumentTimer(TempString)
    End Function

    ''' <summary>
    ''' Trims the offset DAC so the channel reads TargetVolts, in stages that each run only if
    ''' nothing has been cancelled. It first waits for low drift, then measures the amplifier gain,
    ''' then sets the DAC coarsely. Except in "Fast" mode, it then trims proportionally to within
    ''' Tolerance percent and can tune the comparator. Returns "Valid", "Timeout" or "Cancelled", or
    ''' "Trimming" when no stage set a result; an uncancelled "Fast" run always ends that way.
    ''' </summary>
    Public Function SensorTrim _
       (ByRef TrimmingMode As String, _
        ByRef TargetVolts As Single, _
        ByRef Tolerance As Single, _
        ByRef ComparatorTuning As Boolean) _
        As String

        ' Subroutine to zero the sensor channel or set it to the value defined by the target volts
        ' by trimming the offset dac and, if requested, tuning the comparator
        Const LOOPTIME = 200
        Dim OffsetVolts As Single
        Dim VoltsError As Single
        Dim CoarseGain As Single
        Dim LoopTimer As Integer
        Dim UnfilteredGainFactor As Single
        Dim DriftTestVolts As Single
        Dim DriftTestRate As Single
        Dim TrimmingFailure As String = "Trimming"
        Dim TestOffset As Single = 1
        '## Calculate the comparator dac step for fine tuning
        Dim ComparatorVoltsStep As Single
        ' ComparatorVoltsStep serves as the settling wait throughout, scaled to a quarter, two or
        ' four times as each step needs.
        ComparatorVoltsStep = Actuator.ComparatorTimeBase * 3
        Dim ComparatorVoltsLastPositive As Single = 0
        Dim ComparatorVoltsLastNegative As Single = 0
        ' ######################################################################################################'
        ' ## Zeroing starts
        ' ######################################################################################################'
        Dim ZeroStarted As Date = TimeOfDay

        '## open a diagnostic file so each stage of zeroing can be monitored
        '####################################################################
        gblProcessCancelled = False
        ' The process-cancel flag is cleared just before this, so only cancellations raised during
        ' this trim stop it.
        ShowProgress(0, 1, 3, 0, 0, "Zeroing", "Zeroing " + SensorType + "...", "", False)
        ' The file is opened without appending, so each trim replaces the last diagnostics. It is
        ' closed only at the end, so every path through the method must reach the final Close.
        Dim SW As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(My.Application.Info.DirectoryPath + "\Ibis.dia", False)
        SW.WriteLine("Diagnostics for: " + State.TestParameterFile)
        SW.WriteLine(Setup.SoftwareApplication + " Ver." + Setup.SoftwareVersion + " " + State.TestParameterFile)
        ' #### check that the signal is stable #################################
        '###############################################################################
        Dim FiveSuccesses As Integer = 0
        DriftTestVolts = 100
        DriftTestRate = Stability * PresentRangeSwitch
        Dim LoopCount As Single = 2
        Dim DriftUnits As String = SensorUnits + "/s"
        Dim FineValue As Single = 0
        Dim CoarseValue As Single = 0

        If Not gblProcessCancelled And Not gblUserCancelled Then
            ' Drift check: two coarse readings are taken one Wait(1.0) apart, and a pass is
            ' counted when their difference in sensor units is below Stability ×
            ' PresentRangeSwitch. A failing pair never resets the count. The loop ends after the
            ' second pass or on cancellation, with no time limit.
            Do
                AcquireReadChannels()
                FineValue = VoltsCoarse
                Wait(1.0)
                AcquireReadChannels()
                CoarseValue = VoltsCoarse

                ' Volts become sensor units through PresentRange over (2 × IORefVolts /
                ' ChannelAmpGain). With PresentRange 50, IORefVolts 10 and gain 12.5 that is 50 /
                ' 1.6 = 31.25 units per volt, so a 0.01 V change reads 0.3125 units/s against a
                ' limit of 1 × 1.
                DriftTestVolts = Math.Abs((PresentRange / (2 * Setup.IORefVolts / ChannelAmpGain) * Math.Abs(CoarseValue - FineValue)))
                If Math.Abs(DriftTestVolts) < Math.Abs(Stability * PresentRangeSwitch) Then FiveSuccesses = FiveSuccesses + 1
                If FiveSuccesses > 1 Then
                    ShowProgress(0, FiveSuccesses, 3, 0, 0, "", "Waiting for drift <" + Format(Stability * PresentRangeSwitch, "##0.000") + DriftUnits + vbCrLf + "Present reading: " + Format(DriftTestVolts, "##0.000") + DriftUnits + " " + Format(FiveSuccesses, " 0") + " successes", "", False)
                Else
                    ShowProgress(0, FiveSuccesses, 3, 0, 0, "", "Waiting for drift <" + Format(Stability * PresentRangeSwitch, "##0.000") + DriftUnits + vbCrLf + "Present reading: " + Format(DriftTestVolts, "##0.000") + DriftUnits + " " + Format(FiveSuccesses, " 0") + " success", "", False)
                End If

                If FiveSuccesses > 1 Then Exit Do
                Application.DoEvents()
                If gblProcessCancelled Or gblUserCancelled Then Exit Do
            Loop

            SW.WriteLine("** Range Switch")
            SW.WriteLine("Range switch " + SensorType + ": " + CStr(PresentRangeSwitch))
            SW.WriteLine("Range: " + Format(PresentRange, "##0.0"))
            SW.WriteLine("** Channel Stability")
            SW.WriteLine("Target Drift Rate: " + Format(Stability * PresentRangeSwitch, "###0.00") + DriftUnits)
            SW.WriteLine("Measured Drift Rate: " + Format(DriftTestVolts, "###0.000") + DriftUnits)
        End If

        ' #### calculate the amplifier gain #########################################################
        ' #######################################################################################################'
        If Not gblProcessCancelled And Not gblUserCancelled Then
            LogActivity("Gain calculation", False, False, False, State.LogTextColour)
            ShowProgress(0, 1, 3, 0, 0, "", "Checking " + SensorType + " amplifier gain...", "", False)
            '###############################################################################
            If Setup.SoftwareApplication = "UMIS" Then
                ' UMIS releases the offset DAC first, so the coarse reading is taken with no
                ' offset applied.
                DACSetOff(0)   ' make sure that the offset dac is off
                Wait(2 * ComparatorVoltsStep)       ' allow time to settle
            End If
            ' #### read the coarse zero ############################################
            AcquireReadChannels()
            ' The coarse reading becomes the DAC setting, and TestOffset is added to it during the
            ' gain check.
            CoarseGain = VoltsCoarse
            SW.WriteLine("Setting offset dac to    : " + Format(CoarseGain, "###0.000"))
            DACSetOff(CoarseGain)    ' make null coarse
            ' #### Calculate first test offset value ############################
            '# The size of the first gain check offset
            Select Case Setup.SoftwareApplication
                ' The first test step is 0.25 or 0.15 for UMIS, depending on IOBrand, and 3 /
                ' ChannelAmpGain for IBIS and MFR (0.24 at a gain of 12.5, about 0.043 at 70). Any
                ' other application keeps the default of 1.
                Case "UMIS"
                    Select Case Setup.IOBrand
                        Case "DB2000/5" : TestOffset = 0.25
                        Case Else : TestOffset = 0.15
                    End Select
                Case "IBIS", "MFR"
                    TestOffset = 3 / ChannelAmpGain
            End Select
            '# If there is no difference between the coarse and the gain channels avoid a divide by zero
            '###############################################################################
            If ChannelCoarse = ChannelUnfiltered Then
                AcquireReadChannels()
                UnfilteredGainFactor = 1
            Else
                gblProcessCancelled = False
                ' Each pass applies the offset step, settles and reads. If the unfiltered
                ' magnitude is still 9 V or more, the step is quartered and retried; for a nonzero
                ' IORefVolts the test expression reduces to 9. The loop ends once the reading is
                ' under 9 V or the step just tried is below 0.001, so from 0.24 it tries at most
                ' 0.24, 0.06, 0.015, 0.00375 and 0.0009375.
                Do Until gblProcessCancelled Or gblUserCancelled
                    AcquireReadChannels()
                    SW.WriteLine("Unfiltered Channel Volts : @CH" + CStr(ChannelUnfiltered) + " " + Format(VoltsUnfiltered, "##0.0000"))
                    SW.WriteLine("Coarse Channel Volts     : @CH" + CStr(ChannelCoarse) + " " + Format(CoarseGain, "###0.000"))
                    SW.WriteLine("Setting offset dac to    : " + Format(CoarseGain + TestOffset, "###0.000"))
                    DACSetOff(CoarseGain + TestOffset)
                    '#############################################################
                    If Setup.SoftwareApplication = "UMIS" And Setup.IOBrand = "DB2000/5" Then Wait(4 * ComparatorVoltsStep) Else Wait(ComparatorVoltsStep)       ' allow time to settle
                    AcquireReadChannels()
                    SW.WriteLine("Unfiltered Channel Volts : @CH" + CStr(ChannelUnfiltered) + " " + Format(VoltsUnfiltered, "##0.0000"))
                    SW.WriteLine("Coarse Channel Volts     : @CH" + CStr(ChannelCoarse) + " " + Format(VoltsCoarse, "##0.0000"))
                    SW.WriteLine("with Gain check offset   : " + Format(TestOffset, "##0.00"))
                    '#############################################################
                    If Math.Abs(VoltsUnfiltered) < 0.9 * (10 / Setup.IORefVolts) * Setup.IORefVolts Or TestOffset < 0.001 Or gblProcessCancelled Or gblUserCancelled Then
                        Exit Do
                    End If

                    TestOffset = TestOffset / 4
                    ShowProgress(0, 1, 3, 0, 0, "", "Checking " + SensorType + " amplifier gain...(Offset " + Format(TestOffset, "0.000") + ")", "", False)
                Loop

                '############################################################################
                ' if process has not been cancelled then find out the gain of the amp
                If Not gblProcessCancelled And Not gblUserCancelled Then
                    '############################################################################
                    If ChannelCoarse = ChannelUnfiltered Then
                        UnfilteredGainFactor = 1
                    Else
                        Select Case Setup.SoftwareApplication
                            Case "UMIS"
                                Select Case Setup.IOBrand
                                    ' For UMIS the gain is the unfiltered response over the coarse
                                    ' reading, halved for "DB2000/5".
                                    Case "DB2000/5" : UnfilteredGainFactor = VoltsUnfiltered / (2 * VoltsCoarse)
                                    Case Else : UnfilteredGainFactor = VoltsUnfiltered / VoltsCoarse
                                End Select
                            Case "IBIS", "MFR"
                                ' For IBIS and MFR the gain is minus the filtered response over
                                ' how far the coarse reading sits from the applied DAC setting.
                                ' For example, a filtered −1.25 V with coarse 0.39 V and setting
                                ' 0.29 V gives 1.25 / 0.1 = 12.5.
                                UnfilteredGainFactor = -1 * VoltsFiltered / (VoltsCoarse - (CoarseGain + TestOffset))
                        End Select
                    End If
                End If

            End If
            ShowProgress(0, 1, 3, 0, 0, "", SensorType + " Amplifier gain: " + Format(UnfilteredGainFactor, "##0.000"), "", False)
            LogActivity("Amplifier gain: " + Format(UnfilteredGainFactor, "##0.000"), False, False, False, State.LogTextColour)
            Wait(1)  ' 1 sec
            SW.WriteLine("** Gain Calculation")
            SW.WriteLine("Offset DAC   : " + Format(CoarseGain + TestOffset, "###0.000"))
            SW.WriteLine("Unfiltered Channel Volts : @CH" + CStr(ChannelUnfiltered) + " " + Format(VoltsUnfiltered, "##0.0000"))
            SW.WriteLine("Coarse Channel Volts     : @CH" + CStr(ChannelCoarse) + " " + Format(VoltsCoarse, "##0.0000"))
            SW.WriteLine("Amplifier gain           : " + Format(UnfilteredGainFactor, "##0.00"))
            SW.WriteLine("Gain check offset        : " + Format(TestOffset, "##0.00"))
            ' The Single is tested as a Boolean, which is True when it is nonzero, so this guards
            ' the division.
            If VoltsUnfiltered Then
                FilterAdjustment = VoltsFiltered / VoltsUnfiltered
            Else
                FilterAdjustment = 1
            End If
            SW.WriteLine(" Filter adjustment factor: " + Format(FilterAdjustment, "###0.0000"))
            Application.DoEvents()
        End If

        ' ######################################################################################################'
        ' #### Coarse trimming of the offset dac ##############################################################'
        ' ######################################################################################################'
        If Not gblProcessCancelled And Not gblUserCancelled Then
            '#############################################################################################
            If TrimmingMode = "Fast" Then
                ' Fast mode skips measuring and takes the DAC value from Tolerance divided by the
                ' switch value, clamped to ±10 and halved for "DB2000/5" under UMIS; Tolerance
                ' 0.01 on a multiplier of 1 gives 0.01 V. Other applications keep the setting left
                ' by the gain step.
                Select Case Setup.SoftwareApplication
                    Case "UMIS"
                        Select Case Setup.IOBrand
                            Case "DB2000/5" : CoarseGain = Minimum(10, Maximum(-10, Tolerance / PresentRangeSwitch / 2))
                            Case Else : CoarseGain = Minimum(10, Maximum(-10, Tolerance / PresentRangeSwitch))
                        End Select
                    Case "IBIS", "MFR"
                        CoarseGain = Minimum(10, Maximum(-10, Tolerance / PresentRangeSwitch))
                End Select
            Else
                ' #### Trim option only - to find the closest coarse dac setting
                '##############################################################################################'
                ShowProgress(0, 1, 3, 0, 0, "", SensorType + " Coarse trimming...", "", False)
                ' First estimate: "DB2000/5" re-reads the coarse channel with the DAC off. Other
                ' UMIS brands subtract unfiltered volts over the gain, and IBIS and MFR subtract
                ' filtered volts over the gain.
                Select Case Setup.SoftwareApplication
                    Case "UMIS"
                        Select Case Setup.IOBrand
                            Case "DB2000/5"
                                DACSetOff(0)
                                Wait(ComparatorVoltsStep)


                                AcquireReadChannels()
                                CoarseGain = VoltsCoarse
                            Case Else
                                CoarseGain = CoarseGain - (VoltsUnfiltered / ChannelAmpGain)
                        End Select
                    Case "IBIS", "MFR"
                        CoarseGain = CoarseGain - (VoltsFiltered / ChannelAmpGain)
                End Select
                DACSetOff(CoarseGain)
                ShowProgress(0, 2, 3, 0, 0, "", SensorType + " Coarse trimming...", "", False)
                If Setup.SoftwareApplication = "UMIS" And Setup.IOBrand = "DB2000/5" Then Wait(4 * ComparatorVoltsStep) Else Wait(ComparatorVoltsStep)
                AcquireReadChannels()
                Select Case Setup.SoftwareApplication
                    Case "UMIS"
                        Select Case Setup.IOBrand
                            ' One correction follows from the error measured after the first
                            ' estimate: UMIS adds error / gain and IBIS or MFR subtract it. For
                            ' IBIS with target 0, filtered 1.25 V and gain 12.5, the error is
                            ' −1.25 and the DAC rises by 0.1 V.
                            Case "DB2000/5" : VoltsError = (TargetVolts - VoltsUnfiltered) / 2
                            Case Else : VoltsError = TargetVolts - VoltsUnfiltered
                        End Select
                        CoarseGain = Minimum(10, Maximum(-10, CoarseGain + (VoltsError / ChannelAmpGain)))
                    Case "IBIS", "MFR"
                        VoltsError = TargetVolts - VoltsFiltered
                        CoarseGain = Minimum(10, Maximum(-10, CoarseGain - (VoltsError / ChannelAmpGain)))
                End Select
            End If
            ShowProgress(0, 3, 3, 0, 0, "", SensorType + " Coarse trimming...", "", False)
            ' Every mode applies the resulting setting, settles and takes a reading before fine
            ' trimming.
            DACSetOff(CoarseGain)
            Wait(ComparatorVoltsStep)
            AcquireReadChannels()
        End If

        If Not gblProcessCancelled And Not gblUserCancelled Then
            If TrimmingMode <> "Fast" Then
                SW.WriteLine("** Channel trimming to: " + Format(Tolerance, "##0.0000") + "% of ADC " + Format(Setup.IORefVolts, "#0") + "V")
                SW.WriteLine(" Offset DAC, Error Volts, Filtered Channel Voltage")

                ShowProgress(0, LoopTimer, LOOPTIME, 0, 0, "", "Trimming " + SensorType + " channel to tolerance...", "", False)

                ' Fine trim loop, skipped in "Fast" mode. Each pass applies the DAC setting,
                ' measures the error and counts itself in LoopTimer.
                LoopTimer = 0
                Do Until gblProcessCancelled Or gblUserCancelled
                    LoopTimer = LoopTimer + 1
                    DACSetOff(CoarseGain)
                    AcquireReadChannels()
                    Select Case Setup.SoftwareApplication
                        Case "UMIS"
                            Select Case Setup.IOBrand
                                Case "DB2000/5" : VoltsError = (TargetVolts - VoltsFiltered) / 2
                                Case Else : VoltsError = TargetVolts - VoltsFiltered
                            End Select
                        Case "IBIS", "MFR"
                            VoltsError = TargetVolts - VoltsFiltered
                    End Select
                    SW.WriteLine(Format(CoarseGain, "###0.0000") + "," + Format(VoltsError, "###0.0000") + "," + Format(VoltsFiltered, "###0.0000"))

                    ShowProgress(0, LoopTimer, LOOPTIME, 0, 0, "", "Trimming " + SensorType + " to " + Format(Tolerance, "###0.000") + "%" + vbCrLf + "Present reading: " + Format(VoltsError / (2 * Setup.IORefVolts) * 100, "##0.000") + " %", "", False)

                    ' If error is smaller than tolerance then find comparator trip point
                    ' and test external reference DAC stability
                    If Math.Abs(VoltsError / (2 * Setup.IORefVolts)) * 100 <= Tolerance Then
                        ' The error is judged as a percentage of the 2 × IORefVolts span. At
                        ' IORefVolts 10, an error of 0.002 V is 0.01%, which passes a Tolerance of
                        ' 0.01.
                        If ComparatorTuning Then
                            DACSetOff(CoarseGain)
                            ' The reference DAC is set to the target before any comparator
                            ' readings are taken.
                            Actuator.DACSetRef(TargetVolts)  '# set the reference dac to a safe level
                            Wait(ComparatorVoltsStep)
                            SW.WriteLine("** Comparator tuning to +" + CStr(1000 * (Actuator.ComparatorTolerance + Actuator.ComparatorOffset) / 2) + "-" + CStr(1000 * -(Actuator.ComparatorTolerance + Actuator.ComparatorOffset) / 2) + "mV window:")
                            SW.WriteLine(" Reference DAC: " + Format(TargetVolts, "##0.000"))
                            SW.WriteLine(" Offset DAC ,Comparator Voltage,Filtered Channel Voltage")

                            ' Comparator loop: in-window readings raise CorrectVoltageCount, and
                            ' out-of-window readings do not reset it. The loop leaves at the third
                            ' in-window reading, or with "Timeout" once APoint passes 200.
                            Dim CorrectVoltageCount As Integer = 0
                            Dim APoint As Integer = 0
                            Dim BPoint As Integer = 200
                            ' loop, zeroing the comparator 3 times up to a max of 200 attempts
                            Do Until CorrectVoltageCount > 3 Or gblProcessCancelled Or gblUserCancelled
                                APoint += 1
                                AcquireReadChannels()
                                ShowProgress(0, (APoint + 1) / 4 + BPoint / 4, BPoint, 0, 0, "", "Fine trimming comparator: " + Format(1000 * Actuator.ComparatorVolts, "#0.000") + "mV <= " + Format(1000 * (Actuator.ComparatorTolerance + Actuator.ComparatorOffset), "#0.000") + " >= " + Format(1000 * (Actuator.ComparatorTolerance - Actuator.ComparatorOffset), "-#0.000") + "mV" + vbCrLf + Format(CorrectVoltageCount, "0") + " times", "", False)
                                '#############################################################################################
                                If Actuator.ComparatorVolts <= (Actuator.ComparatorTolerance + Actuator.ComparatorOffset) And Actuator.ComparatorVolts >= (-Actuator.ComparatorTolerance + Actuator.ComparatorOffset) Then
                                    ' The window is ComparatorOffset ± ComparatorTolerance. A
                                    ' reading inside it leaves the DAC alone and waits one step
                                    ' before the next read.
                                    CorrectVoltageCount = CorrectVoltageCount + 1
                                    ShowProgress(0, (APoint + 1) / 2 + 50, 100, 0, 0, "", "Fine trimming comparator: " + Format(1000 * Actuator.ComparatorVolts, "#0.000") + "mV <= " + Format(1000 * (Actuator.ComparatorTolerance + Actuator.ComparatorOffset), "#0.000") + " >= " + Format(1000 * (Actuator.ComparatorTolerance - Actuator.ComparatorOffset), "-#0.000") + "mV" + vbCrLf + Format(CorrectVoltageCount, "0") + " times", "", False)

                                    If CorrectVoltageCount = 3 Then
                                        If Actuator.ComparatorVolts <= (Actuator.ComparatorTolerance + Actuator.ComparatorOffset) And Actuator.ComparatorVolts >= (-Actuator.ComparatorTolerance + Actuator.ComparatorOffset) Then
                                            Exit Do
                                        Else
                                            CorrectVoltageCount = 0
                                        End If
                                    End If
                                    Wait(ComparatorVoltsStep)

                                Else
                                    SW.WriteLine(Format(CoarseGain, "###0.0000") + "," + Format(Actuator.ComparatorVolts, "###0.0000") + "," + Format(VoltsFiltered, "###0.0000"))
                                    ' Outside the window the DAC moves by OffsetKP × (comparator
                                    ' volts − offset) / ComparatorGain / ChannelAmpGain,
                                    ' subtracted for UMIS and added otherwise, then clamped to
                                    ' ±10.
                                    OffsetVolts = OffsetKP * (Actuator.ComparatorVolts - Actuator.ComparatorOffset)
                                    If Setup.SoftwareApplication = "UMIS" Then
                                        CoarseGain = Minimum(10, Maximum(-10, CoarseGain - (OffsetVolts / (Actuator.ComparatorGain) / ChannelAmpGain)))
                                    Else
                                        CoarseGain = Minimum(10, Maximum(-10, CoarseGain + (OffsetVolts / (Actuator.ComparatorGain) / ChannelAmpGain)))
                                    End If
                                    DACSetOff(CoarseGain)
                                    Wait(ComparatorVoltsStep)
                                End If
                                Application.DoEvents()
                                If gblProcessCancelled Or gblUserCancelled Then Exit Do
                                If APoint > BPoint Then
                                    '  exit from trimming channel to tolerance loop
                                    TrimmingFailure = "Timeout"
                                    Exit Do
                                End If
                            Loop
                            ' when comparator has been zeroed
                            If Not gblProcessCancelled And Not gblUserCancelled And CorrectVoltageCount = 3 Then
                                ' Only a run with three in-window readings counts as success here.
                                ' Otherwise the outer trim loop carries on, so a comparator
                                ' timeout can be followed by more trimming passes and even a later
                                ' "Valid".
                                ShowProgress(0, 100, 100, 0, 0, "", SensorType + " Channel trimming completed successfully. " + vbCrLf + "Gain: " + Format(UnfilteredGainFactor, "#0.00") + " Comparator: " + Format(1000 * Actuator.ComparatorVolts, "#0.000") + "mV", "", False)
                                TrimmingFailure = "Valid"

                                Wait(1)
                                AcquireReadChannels()
                                'unless this is first zero then while the sensor is still at zero adjust the ref dac to calibrate it accurately
                                If TargetVolts = 0 Then
                                    ' A zero target gives no ratio, so the factor is reset to 1.
                                    ' Otherwise the factor is the target over the reading, for
                                    ' example 9.5 / 9.4 ≈ 1.0106. A reading of exactly 0 V leaves
                                    ' the factor as it was.
                                    Actuator.DACRefAdjustmentFactor = 1
                                ElseIf VoltsFiltered Then
                                    '   this reading should be zero - adjust the DAC voltage accordingly
                                    Wait(1)
                                    Actuator.DACRefAdjustmentFactor = TargetVolts / VoltsFiltered
                                Else
                                    SW.WriteLine("Unable to check Ref DAC adjustment because comparator is trimmed to exactly zero volts.")
                                End If
                                SW.WriteLine(" ** Comparator zeroed")
                                SW.WriteLine(" Comparator Voltage (mV) : " + Format(1000 * Actuator.ComparatorVolts, "###0.00"))
                                SW.WriteLine(" Filtered Channel Voltage: " + Format(VoltsFiltered, "###0.000"))
                                SW.WriteLine(" Ref DAC Adjustment: " + Format(Actuator.DACRefAdjustmentFactor, "###0.0000"))
                                LogActivity("Comparator voltage: " + Format(Actuator.ComparatorVolts * 1000, "##0.00 mV"), False, False, False, State.LogTextColour)
                                Exit Do
                            Else
                                Application.DoEvents()
                                If gblProcessCancelled Or gblUserCancelled Then Exit Do
                            End If
                        Else
                            ' comparator not tuned
                            Wait(4 * ComparatorVoltsStep)
                            ' Without comparator tuning, reaching tolerance once is enough for
                            ' "Valid".
                            TrimmingFailure = "Valid"
                            Exit Do
                        End If ' of tuning the comparator
                    Else    ' if the error voltage is out by more than the tolerance

                        ' Proportional step of OffsetKP × error / ChannelAmpGain, added for UMIS
                        ' and subtracted for IBIS or MFR, clamped to ±10; for example 0.4 × 0.5 /
                        ' 12.5 = 0.016 V. Other applications leave the DAC unchanged.
                        OffsetVolts = OffsetKP * (VoltsError)
                        Select Case Setup.SoftwareApplication
                            Case "UMIS"
                                CoarseGain = Minimum(10, Maximum(-10, CoarseGain + (OffsetVolts / ChannelAmpGain)))
                            Case "IBIS", "MFR"
                                CoarseGain = Minimum(10, Maximum(-10, CoarseGain - (OffsetVolts / ChannelAmpGain)))
                        End Select

                        Wait(ComparatorVoltsStep / 4)

                    End If  ' if within specified tolerance of the target volts

                    Application.DoEvents()
                    If gblProcessCancelled Or gblUserCancelled Then Exit Do
                    ' LoopTimer is checked after its increment, so the loop runs at most LOOPTIME
                    ' + 1 passes before giving up with "Timeout".
                    If LoopTimer > LOOPTIME Then
                        ShowProgress(0, LoopTimer, LOOPTIME, 0, 0, "", "Unable to zero " + SensorType + "  ", "", False)
                        SW.WriteLine("Unable to zero  ")
                        TrimmingFailure = "Timeout"
                        Exit Do
                    End If
                    Application.DoEvents()
                Loop
            End If
        End If    ' if using Comparator

        ' Cancellation overrides any status reached earlier, including "Valid". Otherwise the
        ' elapsed time is recorded and a final settled reading is taken.
        If gblProcessCancelled Or gblUserCancelled Then
            TrimmingFailure = "Cancelled"
        Else
            SensorTimeToZero = DateDiff(DateInterval.Second, ZeroStarted, TimeOfDay)
            Wait(ComparatorVoltsStep)
            AcquireReadChannels()
        End If
        ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
        SW.Close()
        SW = Nothing
        Return TrimmingFailure

    End Function

    ''' <summary>
    ''' Resets the count and, with hardware, restarts the counter, stopping it first if it is
    ''' already running so it is not started twice. CounterActive is set either way.
    ''' </summary>
    Public Sub CounterStart()

        CounterCounts = 0
        If Setup.InstrumentHardwareFitted Then
            If CounterActive Then StopCounter(CounterInput)
            StartCounter(CounterInput)
        End If
        CounterActive = True

    End Sub

    ''' <summary>
    ''' With hardware, returns the counter's reading. Without it, returns CounterCounts + 1 while
    ''' active, and the function's default of 0 otherwise.
    ''' </summary>
    Public Function CounterRead() As Integer

        If Setup.InstrumentHardwareFitted Then
            CounterRead = ReadCounter(CounterInput)
        Else
            If CounterActive Then CounterRead = CounterCounts + 1
        End If

    End Function

    ''' <summary>
    ''' Stops the hardware counter only if it was started; CounterActive is cleared either way.
    ''' </summary>
    Public Sub CounterStop()

        If Setup.InstrumentHardwareFitted Then
            If CounterActive Then StopCounter(CounterInput)
        End If
        CounterActive = False

    End Sub

    ''' <summary>
    ''' Applies the offset calibration before writing: sent volts = requested × slope + intercept,
    ''' so 5 × 1.02 − 0.01 = 5.09. DACOffsetSetVolts keeps the requested value. With hardware it
    ''' changes only when SetDAC returns True, so it always holds the last accepted setting.
    ''' </summary>
    Public Sub DACSetOff(ByVal SetVolts As Single)

        Dim TempSingle As Single = 0
        TempSingle = (SetVolts * DACOffsetCalFactorSlope) + DACOffsetCalFactorIntercept
        If Setup.InstrumentHardwareFitted Then
            If SetDAC(DACOffsetID, TempSingle) Then DACOffsetSetVolts = SetVolts
        Else
            DACOffsetSetVolts = SetVolts
        End If

    End Sub

End Class
