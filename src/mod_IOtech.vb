Option Explicit On
Option Strict Off
Imports System.Runtime.InteropServices
Module mod_IOtech
 ''' <summary>
 ''' Every wrapper overwrites this with its own driver result, so it holds only the most recent
 ''' call's code. Read it straight after the call of interest.
 ''' </summary>
 Public daqErrno As Integer 'holds the current error status for the Daq methods below
 Public stopacq As Boolean 'used to terminate DaqAd when waitForEvent function is in progress. 
 ''' <summary>
 ''' Set by VBdaqAdcSetTrigEnhanced to the character code of the first character of opStr.
 ''' </summary>
 Public opByte As Integer
 'Data Translation Error Codes
 Public Const DerrNoError As Integer = 0
 Public Const DerrBadChannel As Integer = 1
 Public Const DerrNotOnLine As Integer = 2
 Public Const DerrNoDaqbook As Integer = 3
 Public Const DerrBadAddress As Integer = 4
 Public Const DerrFIFOFull As Integer = 5
 Public Const DerrBadDma As Integer = 6
 Public Const DerrBadInterrupt As Integer = 7
 Public Const DerrDmaBusy As Integer = 8
 Public Const DerrInvChan As Integer = 16
 Public Const DerrInvCount As Integer = 17
 Public Const DerrInvTrigSource As Integer = 18
 Public Const DerrInvLevel As Integer = 19
 Public Const DerrInvGain As Integer = 20
 Public Const DerrInvDacVal As Integer = 21
 Public Const DerrInvExpCard As Integer = 22
 Public Const DerrInvPort As Integer = 23
 Public Const DerrInvChip As Integer = 24
 Public Const DerrInvDigVal As Integer = 25
 Public Const DerrInvBitNum As Integer = 26
 Public Const DerrInvClock As Integer = 27
 Public Const DerrInvTod As Integer = 28
 Public Const DerrInvCtrNum As Integer = 29
 Public Const DerrInvCntSource As Integer = 30
 Public Const DerrInvCtrCmd As Integer = 31
 Public Const DerrInvGateCtrl As Integer = 32
 Public Const DerrInvOutputCtrl As Integer = 33
 Public Const DerrInvInterval As Integer = 34
 Public Const DerrTypeConflict As Integer = 35
 Public Const DerrMultBackXfer As Integer = 36
 Public Const DerrInvDiv As Integer = 37
 Public Const DerrTCE_TYPE As Integer = 38
 Public Const DerrTCE_TRANGE As Integer = 39
 Public Const DerrTCE_VRANGE As Integer = 40
 Public Const DerrTCE_PARAM As Integer = 41
 Public Const DerrTCE_NOSETUP As Integer = 42
 Public Const DerrNotCapable As Integer = 43
 Public Const DerrOverrun As Integer = 44
 Public Const DerrZCInvParam As Integer = 45
 Public Const DerrZCNoSetup As Integer = 46
 Public Const DerrInvCalFile As Integer = 47
 Public Const DerrMemLock As Integer = 48
 Public Const DerrMemHandle As Integer = 49
 Public Const DerrNoPreTActive As Integer = 50
 Public Const DerrInvDacChan As Integer = 51
 Public Const DerrInvDacParam As Integer = 52
 Public Const DerrInvBuf As Integer = 53
 Public Const DerrMemAlloc As Integer = 54
 Public Const DerrUpdateRate As Integer = 55
 Public Const DerrInvDacWave As Integer = 56
 Public Const DerrInvBackDac As Integer = 57
 Public Const DerrInvPredWave As Integer = 58
 Public Const DerrRtdValue As Integer = 59
 Public Const DerrRtdNoSetup As Integer = 60
 Public Const DerrRtdTArraySize As Integer = 61
 Public Const DerrRtdParam As Integer = 62
 Public Const InvBankType As Integer = 63
 Public Const DerrBankBoundary As Integer = 64
 Public Const DerrInvFreq As Integer = 65
 Public Const DerrNoDaq As Integer = 66
 Public Const DerrInvOptionType As Integer = 67
 Public Const DerrInvOptionValue As Integer = 68
 Public Const DerrTooManyHandles As Integer = 96
 Public Const DerrInvLockMask As Integer = 97
 Public Const DerrAlreadyLocked As Integer = 98
 Public Const DerrAcqArmed As Integer = 99
 Public Const DerrParamConflict As Integer = 100
 Public Const DerrInvMode As Integer = 101
 Public Const DerrInvOpenMode As Integer = 102
 Public Const DerrFileOpenError As Integer = 103
 Public Const DerrFileWriteError As Integer = 104
 Public Const DerrFileReadError As Integer = 105
 Public Const DerrInvClockSource As Integer = 106
 Public Const DerrInvEvent As Integer = 107
 Public Const DerrTimeout As Integer = 108
 Public Const DerrInitFailure As Integer = 109
 Public Const DerrBufTooSmall As Integer = 110
 Public Const DerrInvType As Integer = 111
 Public Const DerrArraySize As Integer = 112
 Public Const DerrBadAlias As Integer = 113
 Public Const DerrInvCommand As Integer = 114
 Public Const DerrInvHandle As Integer = 115
 Public Const DerrNoTransferActive As Integer = 116
 Public Const DerrNoAcqActive As Integer = 117
 Public Const DerrInvOpstr As Integer = 118
 Public Const DerrDspCommFailure As Integer = 119
 Public Const DerrEepromCommFailure As Integer = 120
 Public Const DerrInvEnhTrig As Integer = 121
 Public Const DerrInvCalConstant As Integer = 122
 Public Const DerrInvErrorCode As Integer = 123
 Public Const DerrInvAdcRange As Integer = 124
 Public Const DerrInvCalTableType As Integer = 125
 Public Const DerrInvCalInput As Integer = 126
 Public Const DerrInvRawDataFormat As Integer = 127
 Public Const DerrNotImplemented As Integer = 128
 Public Const DerrInvDioDeviceType As Integer = 129
 Public Const DerrInvPostDataFormat As Integer = 130
 Public Const DerrDaqStalled As Integer = 131
 Public Const DerrDaqLostPower As Integer = 132
 Public Const DerrDaqMissing As Integer = 133
 Public Const DerrScanConfig As Integer = 134
 Public Const DerrInvTrigSense As Integer = 135
 Public Const DerrInvTrigEvent As Integer = 136
 Public Const DerrInvTrigChannel As Integer = 137
 Public Const DerrDacWaveformNotActive As Integer = 138
 Public Const DerrDacWaveformActive As Integer = 139
 Public Const DerrDacNotEnoughMemory As Integer = 140
 Public Const DerrDacBuffersNotEqual As Integer = 141
 Public Const DerrDacBufferTooSmall As Integer = 142
 Public Const DerrDacBufferUnderrun As Integer = 143
 Public Const DerrDacPacerOverrun As Integer = 144
 Public Const DerrAdcPacerOverrun As Integer = 145
 Public Const DerrAdcNotReady As Integer = 146
 Public Const DerrArbitrationFailure As Integer = 147
 Public Const DerrDacWaveFileTooSmall As Integer = 148
 Public Const DerrDacWaveFileUnderrun As Integer = 149
 Public Const DerrDacWaveModeConflict As Integer = 150
 Public Const DerrTedsInfoInvStatus As Integer = 151
 Public Const DerrAlreadyCreated As Integer = 152
 Public Const DerrParentNotCreated As Integer = 153
 Public Const DerrUnableToCreateDevice As Integer = 154
 Public Const DerrUnableToDeleteDevice As Integer = 155
 Public Const DerrInvIPAddress As Integer = 156
 Public Const DerrOutputEnableConflict As Integer = 157
 Public Const DerrCalDataTypeMismatch As Integer = 158
 Public Const DerrDacFifoUnderrun As Integer = 159
 Public Const DerrSetpointCountMismatch As Integer = 160
 Public Const DerrSetpointLevelInvalid As Integer = 161
 Public Const DerrSetpointOutputType As Integer = 162
 Public Const DerrSetpointOutputValue As Integer = 163
 'Data Translation Wait for event
 Public Const DteAdcData As Integer = 0
 Public Const DteAdcDone As Integer = 1
 Public Const DteDacData As Integer = 2
 Public Const DteDacDone As Integer = 3
 Public Const DteIOData As Integer = 4
 Public Const DteIODone As Integer = 5
 ' Wait mode for daqWaitForEvents
 Public Const DwmNoWait As Integer = 0
 Public Const DwmWaitForAny As Integer = 1
 Public Const DwmWaitForAll As Integer = 2
 ' DaqHardwareInfo for DaqGetHardwareInfo method
 Public Const DhiHardwareVersion As Integer = 0
 Public Const DhiProtocol As Integer = 1
 Public Const DhiADmin As Integer = 3
 Public Const DhiADmax As Integer = 4
 Public Const DhiHardwareSubType As Integer = 11
 ' Value codes for DaqDeviceInfo
 Public Const DdiHardwareVersionInfo As Integer = 0
 Public Const DdiProtocolInfo As Integer = 1
 Public Const DdiChTypeInfo As Integer = 2
 Public Const DdiChOptionTypeInfo As Integer = 3
 Public Const DdiADminInfo As Integer = 4
 Public Const DdiADmaxInfo As Integer = 5
 Public Const DdiChanCountInfo As Integer = 6
 Public Const DdiNVRAMDateInfo As Integer = 7
 Public Const DdiNVRAMTimeInfo As Integer = 8
 ' DaqBook/416 and signal conditioning unit codes
 Public Const DdiDbk4MaxFreqInfo As Integer = 9
 Public Const DdiDbk4SetBaselineInfo As Integer = 10
 Public Const DdiDbk4ExcitationInfo As Integer = 11
 Public Const DdiDbk4ClockInfo As Integer = 12
 Public Const DdiDbk4GainInfo As Integer = 13
 ' frequency to voltage and nonlinear frequency daughter board codes
 Public Const DdiDbk7SlopeInfo As Integer = 14
 Public Const DdiDbk7DebounceTimeInfo As Integer = 15
 Public Const DdiDbk7MinFreqInfo As Integer = 16
 Public Const DdiDbk7MaxFreqInfo As Integer = 17
 ' frequency to voltage and nonlinear frequency daughter board codes
 Public Const DdiDbk55SlopeInfo As Integer = 14
 Public Const DdiDbk55DebounceTimeInfo As Integer = 15
 Public Const DdiDbk55MinFreqInfo As Integer = 16
 Public Const DdiDbk55MaxFreqInfo As Integer = 17
 ' Wide Range Voltage Daughter Board
 Public Const DdiDbk50GainInfo As Integer = 18
 ' Dynamic Signal Analyzer daughter card codes
 Public Const DdiWbk12FilterCutOffInfo As Integer = 19
 Public Const DdiWbk12FilterTypeInfo As Integer = 20
 Public Const DdiWbk12FilterModeInfo As Integer = 21
 Public Const DdiWbk12PreFilterModeInfo As Integer = 22
 ' Universal Signal Conditioning Board with Filters
 Public Const DdiWbk13FilterCutOffInfo As Integer = 23
 Public Const DdiWbk13FilterTypeInfo As Integer = 24
 Public Const DdiWbk13FilterModeInfo As Integer = 25
 Public Const DdiWbk13PreFilterModeInfo As Integer = 26
 ' universal current_voltage signal conditioning board codes
 Public Const DdiWbk14LowPassModeInfo As Integer = 27
 Public Const DdiWbk14LowPassCutOffInfo As Integer = 28
 Public Const DdiWbk14HighPassCutOffInfo As Integer = 29
 Public Const DdiWbk14CurrentSrcInfo As Integer = 30
 Public Const DdiWbk14PreFilterModeInfo As Integer = 31
 Public Const DdiWbk14ExcSrcWaveformInfo As Integer = 32
 Public Const DdiWbk14ExcSrcFreqInfo As Integer = 33
 Public Const DdiWbk14ExcSrcAmplitudeInfo As Integer = 34
 Public Const DdiWbk14ExcSrcOffsetInfo As Integer = 35
 ' Value codes for WBK15 daughter board
 Public Const DdiWgcX1Info As Integer = 36
 Public Const DdiWgcX2Info As Integer = 37
 Public Const DdiWgcX5Info As Integer = 38
 Public Const DdiWgcX10Info As Integer = 39
 Public Const DdiWgcX20Info As Integer = 40
 Public Const DdiWgcX50Info As Integer = 41
 Public Const DdiWgcX100Info As Integer = 42
 Public Const DdiWgcX200Info As Integer = 43
 ' Value codes for DdoPreTrigFreq and DdoPostTrigFreq DaqDeviceInfo option
 Public Const DdiPreTrigFreqInfo As Integer = 44
 Public Const DdiPostTrigFreqInfo As Integer = 45
 Public Const DdiPreTrigPeriodInfo As Integer = 46
 Public Const DdiPostTrigPeriodInfo As Integer = 47
 Public Const DdiOptNVRAMDateInfo As Integer = 48
 Public Const DdiOptNVRAMTimeInfo As Integer = 49
 ' Extended featyre Info
 Public Const DdiExtFeatures As Integer = &H32
 ' Daq Specific Info
 Public Const DdipDaqCalibrationTime As Integer = 50
 Public Const DdiFifoSize As Integer = 51
 Public Const DdiFifoCount As Integer = 52
 Public Const DdiSerialNumber As Integer = 53
 Public Const DdiAdcClockSource As Integer = 54
 Public Const DdiFirmwareVersion As Integer = 55
 Public Const DdiHardwareVersion As Integer = 56
 Public Const DdiDriverVersion As Integer = 57
 Public Const DdiAdcTriggerScan As Integer = 58
 Public Const DdiAdcPreTriggerCount As Integer = 59
 Public Const DdiAdcPostTriggerCount As Integer = 60
 Public Const DdiDetectSensor As Integer = 61
 ' Universal Signal Conditioning Board with Filters
 Public Const DdiWbk12PreFilterCutOffInfo As Integer = 62
 Public Const DdiWbk12PostFilterCutOffInfo As Integer = 63
 Public Const DdiWbk13PreFilterCutOffInfo As Integer = 64
 Public Const DdiWbk13PostFilterCutOffInfo As Integer = 65
 ''' <summary>
 ''' From here the codes are declared as Short while the earlier ones are Integer. Both widen to
 ''' Integer where a driver call expects it.
 ''' </summary>
 Public Const DdiAdcLastRawTransferCount As Short = 66
 ' Hydrophone stuff
 ' Daughter board 5517 with software programmable gains
 Public Const DdiWgcX0_2Info As Short = 67
 ' Value codes for WBK18 daughter board
 Public Const DdiWbk18OpenSensorStatus As Short = 68
 Public Const DdiWbk18PosOverRangeStatus As Short = 69
 Public Const DdiWbk18NegOverRangeStatus As Short = 70
 Public Const DdiWbk18LowPassMode As Short = 71
 Public Const DdiWbk18LowPassCutOff As Short = 72
 Public Const DdiWbk18HighPassCutOff As Short = 73
 Public Const DdiWbk18CurrentSrc As Short = 74
 Public Const DdiWbk18OverRangeEnable As Short = 75
 Public Const DdiWbk18esMode As Short = 76
 Public Const DdiWbk18esFreq As Short = 77
 Public Const DdiWbk18esAmplitude As Short = 78
 Public Const DdiWbk18esFreqCycleTime As Short = 79
 Public Const DdiWbk18esFreqDurationTime As Short = 80
 Public Const DdiWbk18OverRangeLimit As Short = 81
 Public Const DdiWbk18esImmediate As Short = 82
 Public Const DdiWbk18esRelay As Short = 83
 Public Const DdiWbk18OpenSensorStatusAll As Short = 84
 Public Const DdiWbk18PosOverRangeStatusAll As Short = 85
 Public Const DdiWbk18NegOverRangeStatusAll As Short = 86
 Public Const DdiParentName As Short = 87
 Public Const DdiBaseAddress As Short = 88
 ' Universal Application Board with TEDS
 Public Const DdiWbk18TEDsStatus As Short = 89
 Public Const DdiWbk18TEDsData As Short = 90
 Public Const DdiWbk18TEDsDataCount As Short = 91
 ' Info used for VB
 Public Const DdiChSubTypeInfo As Short = 92
 Public Const DdiChOptionSubTypeInfo As Short = 93
 ' Value codes for ETAS parameters
 Public Const DdiETASTimeStamp As Short = 94
 Public Const DdiETASSenderID As Short = 95
 Public Const DdiETASTopologyReg As Short = 96
 ' Output codes for DdiWbk18TEDsStatus
 Public Const DdsTEDsFound As Integer = 0
 Public Const DdsTEDsBusy As Integer = 1
 Public Const DdsTEDsNotFound As Integer = 2
 Public Const DdsTEDsShorted As Integer = 3
 ' Output codes for digital_port info parameters
 Public Const DdsNotDetected As Integer = 0
 Public Const DdsDetected As Integer = 1
 Public Const DdsIndeterminate As Integer = 2
 ' Daq Specific feature flags
 Public Const DhefFifoOverflowMode As Integer = &H1
 Public Const DhefFifoCycleMode As Integer = &H2
 Public Const DhefFifoDataCount As Integer = &H4
 Public Const DhefTrigDigPattern As Integer = &H10
 Public Const DhefTrigPulseInput As Integer = &H20
 Public Const DhefAcqClkExternal As Integer = &H40
 Public Const DhefSyncMaster As Integer = &H100
 Public Const DhefSyncSlave As Integer = &H200
 ' Daq Device Type Codes
 Public Const DaqBook100 As Integer = 0
 Public Const DaqBook112 As Integer = 1
 Public Const DaqBook120 As Integer = 2
 Public Const DaqBook200 As Integer = 3
 Public Const DaqBook216 As Integer = 4
 Public Const DaqBoard100 As Integer = 5
 Public Const DaqBoard112 As Integer = 6
 Public Const DaqBoard200 As Integer = 7
 Public Const DaqBoard216 As Integer = 8
 Public Const Daq112 As Integer = 9
 Public Const Daq216 As Integer = 10
 Public Const WaveBook512 As Integer = 11
 Public Const WaveBook516 As Integer = 12
 Public Const TempBook66 As Integer = 13
 Public Const PersonalDaq56 As Integer = 14  ' not supported
 Public Const WaveBook516_250 As Integer = 15
 Public Const WaveBook512_10V As Integer = 16
 ' Daq2000 and BoardComputer device types
 Public Const DaqBoard2000 As Integer = 17
 Public Const DaqBoard2001 As Integer = 18
 Public Const DaqBoard2002 As Integer = 19
 Public Const DaqBoard2003 As Integer = 20
 Public Const DaqBoard2004 As Integer = 21
 Public Const DaqBoard2005 As Integer = 22
 Public Const DaqBook2000 As Integer = 23
 ' WaveBook 500 Series
 Public Const WaveBook512A As Integer = 29
 Public Const WaveBook516A As Integer = 30
 Public Const WBK25 As Integer = 31
 Public Const WBK40 As Integer = 32
 Public Const WBK41 As Integer = 33
 ' DAQBoard 1000 Series
 Public Const DaqBoard1000 As Integer = 34
 Public Const DaqBoard1005 As Integer = 35
 ' Daq Lab 2000 and Daq Scan 2000 families
 Public Const DaqLab2000 As Integer = 36
 Public Const DaqScan2000 As Integer = 37
 'DAQBoard 500 series
 Public Const DaqBoard500 As Integer = 38
 Public Const DaqBoard505 As Integer = 39
 ' DaqDCAM Product Groups 3000 Family
 Public Const DaqBoard3000 As Short = 40
 Public Const DaqBoard3001 As Short = 41
 Public Const DaqBoard3005 As Short = 42
 Public Const UsbDaqDevice As Short = 43
 Public Const PersonalDaq3000 As Short = 44
 Public Const ZonicPod As Short = 45
 Public Const DaqBoard3006 As Short = 46
 Public Const DaqBoard3000USB As Short = 47
 ' Daq sub types of Daq2000 device types
 Public Const DaqSubTypeDefault As Integer = 0
 Public Const DaqSubTypeDaqBook2000A As Integer = 0
 Public Const DaqSubTypeDaqBook2000E As Integer = 1
 Public Const DaqSubTypeDaqBook2001 As Integer = 2
 Public Const DaqSubTypeDaqBook2020 As Integer = 3
 Public Const DaqSubTypeDaqBook2005 As Integer = 4
 Public Const DaqSubTypeES301 As Integer = 5
 Public Const DaqSubTypeES305 As Integer = 6
 Public Const DaqSubTypeES302 As Integer = 7
 Public Const DaqSubTypeDaqLab2001 As Integer = 0
 Public Const DaqSubTypeDaqLab2005 As Integer = 1
 Public Const DaqSubTypeDaqScan2001 As Integer = 0
 Public Const DaqSubTypeDaqScan2002 As Integer = 1
 Public Const DaqSubTypeDaqScan2004 As Integer = 2
 Public Const DaqSubTypeDaqScan2005 As Integer = 3
 Public Const DaqSubTypeWaveBook516A As Integer = 0
 Public Const DaqSubTypeWaveBook516E As Integer = 1
 Public Const DaqSubTypeZonicBook618 As Integer = 2
 Public Const DaqSubTypeStrainBook616 As Short = 3
 Public Const DaqSubTypeDaqBoard2000 As Integer = 0
 Public Const DaqSubTypeDaqTemp7A As Integer = 1
 Public Const DaqSubTypeDaqBoard2001 As Integer = 0
 Public Const DaqSubTypeDaqTemp14A As Integer = 1
 Public Const DaqSubTypeDaqBoard2005 As Integer = 0
 Public Const DaqSubTypeDaqTemp7 As Integer = 1
 Public Const DaqSubTypeDaqTemp14 As Integer = 2
 ' Daq sub types for USB device types
 Public Const DaqSubTypeUnknownUsbDaqDevice As Short = 0
 Public Const DaqSubTypeDevelUsbDaqDevice As Short = 1
 Public Const DaqSubTypeBlankUsbDaqDevice As Short = 2
 Public Const DaqSubTypePersonalDaq3000 As Short = 0
 Public Const DaqSubTypePersonalDaq3001 As Short = 1
 Public Const DaqSubTypePersonalDaq3005 As Short = 2
 Public Const DaqSubTypePersonalDaq3006 As Short = 3
 Public Const DaqSubTypeZonicPod4 As Short = 0
 Public Const DaqSubTypeZonicPod8 As Short = 1
 Public Const DaqSubTypeDaqBoard3000USB As Short = 0
 Public Const DaqSubTypeDaqBoard3001USB As Short = 1
 Public Const DaqSubTypeDaqBoard3005USB As Short = 2
 Public Const DaqSubTypeDaqBoard3006USB As Short = 3
 ' Data Translation Daq Protocol constants
 Public Const DaqProtocolNone As Integer = 0
 Public Const DaqProtocol4 As Integer = 1
 Public Const DaqProtocol8 As Integer = 2
 Public Const DaqProtocolSMC666 As Integer = 3
 Public Const DaqProtocolFastEPP As Integer = 4
 Public Const DaqProtocolECP As Integer = 5
 Public Const DaqProtocol8BitEPP As Integer = 6
 Public Const DaqProtocolTCPIP As Integer = 7
 Public Const DaqProtocolISA As Integer = 100
 Public Const DaqProtocolPcCard As Integer = 200
 Public Const DaqProtocolUSB As Integer = 300
 Public Const DaqProtocolPCI As Integer = 400
 Public Const DaqProtocolCPCI As Integer = 500
 Private Const DaqDeviceNameSize As Integer = 64
 'Data Translation digital options local Parameter
 Public Const DcotDigitalOption As Integer = &H1000
 Public Const DcotP2Local8Mode As Integer = &H1001
 Public Const DcotP2Exp8Mode As Integer = &H1002
 Public Const DcotP3Local16Mode As Integer = &H1003
 ' Data Translation counter options local parameter
 Public Const DcotCounterOption As Integer = &H2000
 Public Const DcotCounterCascade As Integer = &H2001
 Public Const DcotCounterMode As Integer = &H2002
 Public Const DcotCounterControl As Integer = &H2003
 Public Const DmotCounterControl As Integer = &H2004 'OBSOLETE! appl should use DcotCounterControl
 Public Const DcotCounterEdge As Integer = &H2005
 ' Data Translation Enhanced Counter options local parameters
 Public Const DcotCounterEnhDebounceTime As Integer = &H2101
 Public Const DcotCounterEnhDebounceTrigger As Integer = &H2102
 Public Const DcotCounterEnhEdge As Integer = &H2103
 Public Const DcotCounterEnhMeasurementMode As Integer = &H2104
 Public Const DcotCounterEnhTickSize As Integer = &H2105
 Public Const DcotCounterEnhMapChannel As Integer = &H2106
 Public Const DcotCounterEnhControl As Integer = &H2107
 Public Const DmotCounterEnhControl As Integer = &H2108 'OBSOLETE! appl should use DcotCounterEnhControl
 ' Data Translation timer options local parameters
 Public Const DcotTimerOption As Integer = &H4000
 Public Const DcotTimerDivisor As Integer = &H4001
 Public Const DcotTimerControl As Integer = &H4002
 Public Const DmotTimerControl As Integer = &H4003 'OBSOLETE! appl should use DcotTimerControl
 'Data Translation Options Chan types
 Public Const DcofChannel As Integer = &H0
 Public Const DcofModule As Integer = &H1
 Public Const DcofSubChannelLow As Integer = &H1000
 Public Const DcofSubChannelHigh As Integer = &H2000
 'Data Translation Options for digital input/output values
 Public Const DcovDigitalInput As Integer = &H0
 Public Const DcovDigitalOutput As Integer = &H1
 ' Data Translation constants for counter option values
 Public Const DcovCounterSingle As Integer = &H0
 Public Const DcovCounterCascade As Integer = &H1
 ' Data Translation constants for counter clear values
 Public Const DcovCounterClearOnRead As Integer = &H0
 Public Const DcovCounterTotalize As Integer = &H1
 ' Data Translation constants for counter edge values
 Public Const DcovCounterFallingEdge As Integer = &H0
 Public Const DcovCounterRisingEdge As Integer = &H1
 ' Data Translation constants for counter option on/off constants
 Public Const DcovCounterOff As Integer = &H0
 Public Const DcovCounterOn As Integer = &H1
 Public Const DcovCounterManualClear As Integer = &H2
 Public Const DbovIgnoreFirstScanOff As Integer = &H0
 Public Const DbovIgnoreFirstScanOn As Integer = &H1
 'Data Translation options enh counter local parameters
 Public Const DcovCounterEnhDebounce500ns As Integer = 0
 Public Const DcovCounterEnhDebounce1500ns As Integer = 1
 Public Const DcovCounterEnhDebounce3500ns As Integer = 2
 Public Const DcovCounterEnhDebounce7500ns As Integer = 3
 Public Const DcovCounterEnhDebounce15500ns As Integer = 4
 Public Const DcovCounterEnhDebounce31500ns As Integer = 5
 Public Const DcovCounterEnhDebounce63500ns As Integer = 6
 Public Const DcovCounterEnhDebounce127500ns As Integer = 7
 Public Const DcovCounterEnhDebounce100us As Integer = 8
 Public Const DcovCounterEnhDebounce300us As Integer = 9
 Public Const DcovCounterEnhDebounce700us As Integer = 10
 Public Const DcovCounterEnhDebounce1500us As Integer = 11
 Public Const DcovCounterEnhDebounce3100us As Integer = 12
 Public Const DcovCounterEnhDebounce6300us As Integer = 13
 Public Const DcovCounterEnhDebounce12700us As Integer = 14
 Public Const DcovCounterEnhDebounce25500us As Integer = 15
 Public Const DcovCounterEnhDebounceNone As Integer = 16
 Public Const DcovCounterEnhTriggerAfterStable As Integer = 0
 Public Const DcovCounterEnhTriggerBeforeStable As Integer = 1
 Public Const DcovCounterEnhRisingEdge As Integer = 0
 Public Const DcovCounterEnhFallingEdge As Integer = 1
 ' Data Translation options enh counter mode values
 Public Const DcovCounterEnhModeMask_16Bit As Integer = &H0
 Public Const DcovCounterEnhModeMask_32Bit As Integer = &H4
 Public Const DcovCounterEnhModeMaskGatingOff As Integer = &H0
 Public Const DcovCounterEnhModeMaskGatingOn As Integer = &H10
 Public Const DcovCounterEnhMode_OFF As Integer = &H0
 Public Const DcovCounterEnhMode_Counter As Integer = &H100
 Public Const DcovCounterEnhCounter_Totalize As Integer = &H0
 Public Const DcovCounterEnhCounter_ClearOnRead As Integer = &H1
 Public Const DcovCounterEnhCounter_RollOver As Integer = &H0
 Public Const DcovCounterEnhCounter_StopOnTop As Integer = &H2
 Public Const DcovCounterEnhCounter_LatchOnSOS As Integer = &H0
 Public Const DcovCounterEnhCounter_LatchOnMap As Integer = &H8
 Public Const DcovCounterEnhCounter_DecrementOff As Integer = &H0
 Public Const DcovCounterEnhCounter_DecrementOn As Integer = &H20
 Public Const DcovCounterEnhCounter_CountChan As Integer = &H0
 Public Const DcovCounterEnhCounter_CountMap As Integer = &H40
 Public Const DcovCounterEnhMode_Period As Integer = &H200
 Public Const DcovCounterEnhPeriod_X1 As Integer = &H0
 Public Const DcovCounterEnhPeriod_X10 As Integer = &H1
 Public Const DcovCounterEnhPeriod_X100 As Integer = &H2
 Public Const DcovCounterEnhPeriod_X1000 As Integer = &H3
 Public Const DcovCounterEnhPeriod_MeasChan As Integer = &H0
 Public Const DcovCounterEnhPeriod_MeasMap As Integer = &H40
 Public Const DcovCounterEnhMode_PulseWidth As Integer = &H300
 Public Const DcovCounterEnhPulseWidth_MeasChan As Integer = &H0
 Public Const DcovCounterEnhPulseWidth_MeasMap As Integer = &H40
 Public Const DcovCounterEnhMode_Timing As Integer = &H400
 Public Const DcovCounterEnhMode_Encoder As Integer = &H500
 Public Const DcovCounterEnhEncoder_X1 As Integer = &H0
 Public Const DcovCounterEnhEncoder_X2 As Integer = &H1
 Public Const DcovCounterEnhEncoder_X4 As Integer = &H2
 Public Const DcovCounterEnhEncoder_LatchOnSOS As Integer = &H0
 Public Const DcovCounterEnhEncoder_LatchOnZ As Integer = &H8
 Public Const DcovCounterEnhEncoder_ClearOnZ_Off As Integer = &H0
 Public Const DcovCounterEnhEncoder_ClearOnZ_On As Integer = &H20
 Public Const DcovCounterEnhTick20_83ns As Integer = &H0
 Public Const DcovCounterEnhTick208_3ns As Integer = &H1
 Public Const DcovCounterEnhTick2083_3ns As Integer = &H2
 Public Const DcovCounterEnhTick20833_3ns As Integer = &H3
 Public Const DcovCounterEnhMap_Channel_0 As Integer = &H0
 Public Const DcovCounterEnhMap_Channel_1 As Integer = &H1
 Public Const DcovCounterEnhMap_Channel_2 As Integer = &H2
 Public Const DcovCounterEnhMap_Channel_3 As Integer = &H3
 Public Const DcovCounterEnhDisable As Integer = &H0
 Public Const DcovCounterEnhEnable As Integer = &H1
 Public Const DcovCounterEnhClear As Integer = &H2
 ' Data Translation daq conf defined gain codes for DaqAdConfig method
 Public Const DgainX1 As Integer = 0
 Public Const DgainX2 As Integer = 1
 Public Const DgainX4 As Integer = 2
 Public Const DgainX8 As Integer = 3
 Public Const DgainX16 As Integer = 4
 Public Const DgainX32 As Integer = 5
 Public Const DgainX64 As Integer = 6
 ' Data Translation analog input option flags
 Public Const DafUnipolar As Integer = &H0
 Public Const DafBipolar As Integer = &H2
 Public Const DafUnsigned As Integer = &H0
 Public Const DafSigned As Integer = &H4
 Public Const DafSelfCal As Integer = &H8000
 Public Const DafSingleEnded As Integer = &H0
 Public Const DafDifferential As Integer = &H8
 Public Const DafSingleEndedLow As Integer = &H0
 Public Const DafSingleEndedHigh As Integer = &H1000
 Public Const DafSSHSample As Integer = &H0
 Public Const DafSSHHold As Integer = &H10
 ' Data Translation 219 Option Flags
 Public Const DafAnalog As Integer = &H0
 Public Const DafHighSpeedDigital As Integer = &H1
 ' Data Translation Digital option flags
 Public Const DafScanDigital As Integer = &H1
 Public Const DafDigital8 As Integer = &H1
 Public Const DafDigital16 As Integer = &H101
 Public Const DafP2Local8 As Integer = &H2001
 Public Const DafP2Exp8 As Integer = &H4001
 Public Const DafP3Local16 As Integer = &H1
 ' Data Translation Daq counter option flags
 Public Const DafCtr16 As Integer = &H201
 Public Const DafCtr32Low As Integer = &H401
 Public Const DafCtr32High As Integer = &H801
 Public Const DafCtr16Enh As Integer = &H501
 Public Const DafCtr32EnhLow As Integer = &H601
 Public Const DafCtr32EnhHigh As Integer = &H701
 Public Const DafCtrRisingEdge As Integer = &H0
 Public Const DafCtrFallingEdge As Integer = &H10000
 Public Const DafCtrPulse As Integer = &H20000
 Public Const DafCtrTotalize As Integer = &H40000
 Public Const DafDioDirect As Integer = &H0
 Public Const DafCtrFreq As Integer = &H80000
 Public Const DafCtrDutyLo As Integer = &H100000
 Public Const DafCtrDutyHi As Integer = &H200000
 'new counter time measurements
 Public Const DafMeasDuration610 As Integer = &H0
 ''' <summary>
 ''' DafMeasDuration370 and DafMeasDuration310 have the same values as DafCtrDutyLo and
 ''' DafCtrDutyHi, so these bits cannot be told apart by value alone.
 ''' </summary>
 Public Const DafMeasDuration370 As Integer = &H100000
 Public Const DafMeasDuration310 As Integer = &H200000
 Public Const DafMeasDuration130 As Integer = &H300000
 Public Const DafMeasDuration110 As Integer = &H400000
 Public Const DafMeasDuration40 As Integer = &H500000
 Public Const DafMeasDuration20 As Integer = &H600000
 Public Const DafMeasDuration12_5 As Integer = &H700000
 ' Data Translation DaqX library Option flags for settling time
 Public Const Dafsettle1us As Integer = &H1800000
 Public Const DafSettle5us As Integer = &H0
 Public Const DafSettle10us As Integer = &H800000
 Public Const DafSettle20us As Integer = &H1000000
 Public Const DafSettle1ms As Integer = &H2000000
 ' Defined digital shift constants used for DRC380
 Public Const DafIgnoreLSNibble As Integer = 0
 Public Const DafClearLSNibble As Integer = &H20
 Public Const DafShiftLSNibble As Integer = &H40
 Public Const DafDigitalShiftLSByte As Integer = &H40
 ' Data Translation analog option flags for T/C daughter board
 Public Const DafTcTypeNone As Integer = &H0
 Public Const DafTcTypeJ As Integer = &H80
 Public Const DafTcTypeK As Integer = &H100
 Public Const DafTcTypeT As Integer = &H180
 Public Const DafTcTypeE As Integer = &H200
 Public Const DafTcTypeN28 As Integer = &H280
 Public Const DafTcTypeN14 As Integer = &H300
 Public Const DafTcTypeS As Integer = &H380
 Public Const DafTcTypeR As Integer = &H400
 Public Const DafTcTypeB As Integer = &H480
 Public Const DafTcCJC As Integer = &H500
 ' Data Translation analog input flag bit for 64 channel expanded systems
 Public Const Daf64ChannelExp As Integer = &H800
 Public Const DafIgnoreType As Integer = &H1000000
 Public Const DafETASInfo As Integer = &H4000000
 Public Const DafETASMask As Integer = &H74000001
 Public Const DafETASTimeStampLow As Integer = &H14000001
 Public Const DafETASTimeStampHigh As Integer = &H24000001
 Public Const DafETASSenderIDLow As Integer = &H34000001
 Public Const DafETASSenderIDHigh As Integer = &H44000001
 Public Const DafETASTopologyReg As Integer = &H54000001
 Public Const DafSetPointStatus As Integer = &H8001
 Public Const DafSetPointEnable As Integer = &H8000000
 ' Data translation analog output range codes
 Public Const DarUni0to10V As Integer = 0
 Public Const DarBiMinus5to5V As Integer = 1
 ' Data Translation DRC 3XX output range codes (DAC1601)
 Public Const DarUniPolarDE As Integer = &H0
 Public Const DarBiPolarDE As Integer = &H1
 Public Const DarUniPolarSE As Integer = &H2
 Public Const DarBiPolarSE As Integer = &H3
 ' Data translation defined conditioning flags for DaqAdSetScan method
 Public Const DsfEqualLimitA As Integer = 0
 Public Const DsfLessThanLimitA As Integer = 1
 Public Const DsfInsideLimits As Integer = 2
 Public Const DsfGreaterThanLimitB As Integer = 3
 Public Const DsfOutsideLimits As Integer = 4
 Public Const DsfHysteresis As Integer = 5
 Public Const DsfUpdateOnTrueOnly As Integer = &H0
 Public Const DsfUpdateOnTrueAndFalse As Integer = &H8
 ' Data Translation possible output sync source constants
 Public Const DsoNone As Short = 0
 Public Const DsoP2PortC As Short = 1
 Public Const DsoDAC0 As Short = 2
 Public Const DsoDAC1 As Short = 3
 Public Const DsoDAC2 As Short = 4
 Public Const DsoDAC3 As Short = 5
 Public Const DsoTMR0 As Short = 6
 Public Const DsoTMR1 As Short = 7
 ' defines for the chan type
 Public Const DaqTypeAnalogLocal As Integer = &H0
 Public Const DaqTypeDigitalLocal As Integer = &H186A0
 Public Const DaqTypeDigitalExp As Integer = &H30D40
 Public Const DaqTypeCounterLocal As Integer = &H61A80
 Public Const DaqStartEvent As Integer = &H0
 Public Const DaqStopEvent As Integer = &H1
 ' defines for Data Translation trigger source
 Public Const DatsImmediate As Integer = &H0
 Public Const DatsSoftware As Integer = &H1
 Public Const DatsAdcClock As Integer = &H2
 Public Const DatsGatedAdcClock As Integer = &H3
 Public Const DatsExternalTTL As Integer = &H4
 Public Const DatsHardwareAnalog As Integer = &H5
 Public Const DatsSoftwareAnalog As Integer = &H6
 Public Const DatsEnhancedTrig As Integer = &H7
 Public Const DatsDigPattern As Integer = &H8
 Public Const DatsPulse As Integer = &H9
 Public Const DatsScanCount As Integer = &HA
 ''' <summary>
 ''' This has the same value as DatsSoftwareAnalog.
 ''' </summary>
 Public Const DatsCounter As Integer = &H6  '/* obsolete */
 ' defines for Data Translation trigger sense
 Public Const DetsRisingEdge As Integer = &H0
 Public Const DetsFallingEdge As Integer = &H1
 Public Const DetsAboveLevel As Integer = &H2
 Public Const DetsBelowLevel As Integer = &H3
 Public Const DetsAfterRisingEdge As Integer = &H4
 Public Const DetsAfterFallingEdge As Integer = &H5
 Public Const DetsAfterAboveLevel As Integer = &H6
 Public Const DetsAfterBelowLevel As Integer = &H7
 Public Const DetsEQLevel As Integer = &H8
 Public Const DetsNELevel As Integer = &H9
 Public Const DetsWindowAboveLevelBeforeTime As Integer = &HA
 Public Const DetsWindowAboveLevelAfterTime As Integer = &HB
 Public Const DetsWindowBelowLevelBeforeTime As Integer = &HC
 Public Const DetsWindowBelowLevelAfterTime As Integer = &HD
 ' defines for Data Translation enhanced ADC trigger sources
 Public Const DacsAdcClock As Integer = &H0
 Public Const DacsGatedAdcClock As Integer = &H1
 Public Const DacsTriggerSource As Integer = &H2
 Public Const DacsExternalTTL As Integer = &H3
 Public Const DacsAdcClockDiv2 As Integer = &H4
 ' defines for Data Translation enhanced ADC trigger sensitivities
 Public Const DacsRisingEdge As Integer = &H0
 Public Const DacsFallingEdge As Integer = &H100
 ' defines for Daq output mode constants
 Public Const DacsOutputDisable As Integer = &H0
 Public Const DacsOutputEnable As Integer = &H1000
 Public Const DacsSyncMaster As Integer = &H2000
 Public Const DacsSyncSlave As Integer = &H4000
 ' defines for Data Translation Analog Rate Modes
 Public Const DarmPeriod As Integer = &H0
 Public Const DarmFrequency As Integer = &H1
 Public Const DarmExtClockPacer As Integer = &H2
 Public Const DarmTTLPacer As Integer = &H3
 ' defines for Data Translation acq trigger state values
 Public Const DaasPreTrig As Integer = &H0
 Public Const DaasPostTrig As Integer = &H1
 ' defines for Data Translation Acq Acquisition mode
 Public Const DaamNShot As Integer = &H0
 Public Const DaamNShotRearm As Integer = &H1
 Public Const DaamInfinitePost As Integer = &H2
 Public Const DaamPrePost As Integer = &H3
 ' defines for Data Translation Acq open modes
 Public Const DaomAppendFile As Integer = &H0
 Public Const DaomWriteFile As Integer = &H1
 Public Const DaomCreateFile As Integer = &H2
 ' defines for Data Translation cycle mode
 Public Const DatmCycleOff As Integer = &H0
 Public Const DatmCycleOn As Integer = &H1
 ' defines for Data Translation update mode
 Public Const DatmUpdateBlock As Integer = &H0
 Public Const DatmUpdateSingle As Integer = &H2
 Public Const DatmUpdateAny As Integer = &H4 '/* Obsolete */
 ' defines for Data Translation transfer mask
 Public Const DatmUserBuf As Integer = &H0
 Public Const DatmDriverBuf As Integer = &H8
 Public Const DatmIgnoreOverruns As Integer = &H10
 Public Const DatmPacingMode As Integer = &H20
 Public Const DatmUpdateUser As Integer = &H40
 ' defines for Data Translation DaqAcq GetStatus events
 Public Const DaafAcqActive As Integer = &H1
 Public Const DaafAcqTriggered As Integer = &H2
 Public Const DaafTransferActive As Integer = &H4
 Public Const DaafAcqArmed As Integer = &H8
 Public Const DaafAcqDataPresent As Integer = &H10
 ' defines for Data Translation buffer transfer mask
 Public Const DabtmOldest As Integer = &H0
 Public Const DabtmNewest As Integer = &H1
 Public Const DabtmWait As Integer = &H0
 Public Const DabtmRetAvail As Integer = &H2
 Public Const DabtmNoWait As Integer = &H4
 Public Const DabtmRetNotDone As Integer = &H8
 ' defines for Data Translation data conversion methods
 Public Const DardfNative As Integer = &H0
 Public Const DardfPacked As Integer = &H1
 Public Const DardfByFloat As Integer = &H2
 ' defines for Data Translation DaqCvtAdPostProcess methods
 Public Const DappdfRaw As Integer = 0
 Public Const DappdfTenthsDegC As Integer = 1
 ' defines for Data Translation DaqCvtAdPack methods
 Public Const DacaUnpack As Integer = 0
 Public Const DacaPack As Integer = 1
 Public Const DacaRotate As Integer = 2
 ' defines for Data Translation DaqCvtAdPostProcess methods
 Public Const DddtLocal As Integer = 0
 Public Const DddtDbk As Integer = 1
 Public Const DddtLocalDigital As Integer = 2
 ' defines for Data Translation analog output/daq wave output method
 Public Const DdomVoltage As Integer = &H0
 Public Const DdomStaticWave As Integer = &H1
 Public Const DdomDynamicWave As Integer = &H2
 ' defines for Data Translation Dac digital output mode
 Public Const DdomDigitalDirect As Integer = &H0
 ' defines for Data Translation DRC 2XX option flags
 Public Const DdomUnsigned As Integer = &H0
 Public Const DdomSigned As Integer = &H4
 Public Const DdomUnipolar As Integer = &H0
 Public Const DdomBipolar As Integer = &H8
 ' defines for Data Translation DaqDacWave set Trig's trigger source
 Public Const DdtsImmediate As Integer = &H0
 Public Const DdtsSoftware As Integer = &H1
 Public Const DdtsAdcClock As Integer = &H2
 ' defines for Data Translation DaqDacWave set sample clk's 'clock source'
 Public Const DdcsDacClock As Integer = &H0
 Public Const DdcsGatedDacClock As Integer = &H1
 Public Const DdcsAdcClock As Integer = &H2
 Public Const DdcsExternalTTL As Integer = &H3
 Public Const Ddcs9513Ctr1 As Integer = &H4
 ' defines for Data Translation daqDacWave 'triggerSensitivity' values
 Public Const DdcsRisingEdge As Integer = &H0
 Public Const DdcsFallingEdge As Integer = &H100
 ' defines for Data Translation DaqDacWave output enable values
 Public Const DdcsOutputDisable As Integer = &H0
 Public Const DdcsOutputEnable As Integer = &H1000
 ' defines for Data Translation DaqDacWave mode values
 Public Const DdwmNShot As Integer = &H0
 Public Const DdwmNShotRearm As Integer = &H1
 Public Const DdwmInfinite As Integer = &H2
 Public Const DdwmNFileIterations As Integer = &H3
 ' defines for Data Translation DaqDacWave waveType values
 Public Const DdwtSine As Integer = &H0
 Public Const DdwtSquare As Integer = &H1
 Public Const DdwtTriangle As Integer = &H2
 ' defines for Data Translation DaqDacWave cycle mode
 Public Const DdtmCycleOff As Integer = &H0
 Public Const DdtmCycleOn As Integer = &H1
 ' defines for Data Translation DaqDacWave update mode
 Public Const DdtmUpdateBlock As Integer = &H0
 Public Const DdtmUpdateSingle As Integer = &H2
 ' defines for Data Translation DaqDacWave transfer mask
 Public Const DdtmUserBuffer As Integer = &H0
 Public Const DdtmDriverBuffer As Integer = &H4
 ' defines for Data Translation DaqDacWave conversion methods
 Public Const DdwdfBinaryCounts As Integer = &H0
 Public Const DdwdfBinaryCountsHL As Integer = &H1
 Public Const DdwdfBinaryFloat As Integer = &H2
 Public Const DdwdfBinaryDouble As Integer = &H3
 Public Const DdwdfAsciiCountsDec As Integer = &H4
 Public Const DdwdfAsciiCountsHex As Integer = &H5
 Public Const DdwdfAsciiCountsBin As Integer = &H6
 Public Const DdwdfAsciiCountsOct As Integer = &H7
 Public Const DdwdfAsciiFloat As Integer = &H8
 ' defines for Data Translation Dac GetStatus events
 Public Const DdafWaveformActive As Integer = &H1
 Public Const DdafWaveformTriggered As Integer = &H2
 Public Const DdafTransferActive As Integer = &H4
 Public Const DdafUnderrun As Integer = &H8
 ' defines for Data Translation calibration functions
 Public Const DcalTypeDefault As Integer = &H0
 Public Const DcalTypeCJC As Integer = &H1
 Public Const DcalDbk4Bypass As Integer = &H2
 Public Const DcalDbk4Filter As Integer = &H3
 ' defines for Data Translation calibration Analog input types
 Public Const DciNormal As Integer = &H0
 Public Const DciCalGround As Integer = &H1
 Public Const DciCal5V As Integer = &H2
 Public Const DciCal500mV As Integer = &H3
 ' defines for Data Translation calibration table types
 Public Const DcttFactory As Integer = &H0
 Public Const DcttUser As Integer = &H1
 Public Const DcttBaseline As Integer = &H2
 Public Const DcttSelfCal As Integer = &H3
 ' defines for Data Translation DaqDevConfigCal methods
 Public Const DcoGetConstants As Integer = &H0
 Public Const DcoSetConstants As Integer = &H1
 Public Const DcoSelectInput As Integer = &H2
 Public Const DcoSelectTable As Integer = &H3
 Public Const DcoSaveConstants As Integer = &H4
 Public Const DcoGetCalPtr As Integer = &H5 '/* OBSOLETE! */
 Public Const DCoSetResponseDac As Integer = &H6
 Public Const DcoSaveTable As Integer = &H7
 Public Const DcoGetRefDacConstants As Integer = &H8
 Public Const DcoSetRefDacConstants As Integer = &H9
 Public Const DcoGetTrigDacConstants As Integer = &HA
 Public Const DcoSetTrigDacConstants As Integer = &HB
 'defines for Data Translation daqDevConfigureRefCal methods
 Public Const DcrcPosRefDac As Integer = &H0
 Public Const DcrcNegRefDac As Integer = &H1
 Public Const CctdcTrigThresholdDac As Integer = &H0
 Public Const CctdcTrigHysteresisDac As Integer = &H1
 Public Const CctdcTrigBelowLevel As Integer = &H0
 Public Const CctdcTrigAboveLevel As Integer = &H2
 ' defines for Data Translation calibrate Options methods
 Public Const DcoptMainUnit As Integer = &H0
 Public Const DcoptOptionUnit As Integer = &H1
 Public Const DcoptUserCal As Integer = &H2
 Public Const DcoptSensorCal As Integer = &H3
 ' types used by CalOptDeviceInfo()
 Public Const dctAdc As Integer = &H0
 Public Const dctDac As Integer = &H1
 Public Const dctTrigger As Integer = &H2
 Public Const dctVref As Integer = &H3
 Public Const DctTime As Integer = &H4
 ' defines for Data Translation data conversion types
 Public Const dcdtConstant As Integer = &H0
 Public Const dcdtLinear As Integer = &H1
 Public Const dcdtSplitLinear As Integer = &H2
 ' defines for Data Translation supported types
 Public Const dcetConstant As Integer = &H0
 Public Const dcetLinear As Integer = &H1
 Public Const dcetSplitLinear As Integer = &H2
 Public Const dcetNonZeroSplitLinear As Integer = &H3
 Public Const dcetTime As Integer = &H4
 ' defines for Data Translation auto zero modes
 Public Const DazcNone As Integer = &H0
 Public Const DazcAutoZero As Integer = &H1
 ' defines for RTD types for DaqCvtRtdSetup
 Public Const Dbk9RtdType100 As Integer = &H0
 Public Const Dbk9RtdType500 As Integer = &H1
 Public Const Dbk9RtdType1K As Integer = &H2
 ' defines for Data Translation DIO device types
 Public Const DiodtLocalBitIO As Integer = &H0
 Public Const DiodtLocal8255 As Integer = &H1
 Public Const DiodtP2Local8 As Integer = &HC
 ''' <summary>
 ''' DiodtP3LocalDig16 equals DiodtLocal8255, and DiodtP3LocalCtr16 equals DiodtLocal9513, so device
 ''' types cannot be told apart by value here.
 ''' </summary>
 Public Const DiodtP3LocalDig16 As Integer = &H1
 Public Const DiodtLocal9513 As Integer = &H2
 Public Const DiodtP3LocalCtr16 As Integer = &H2
 Public Const DiodtP3LocalCtrEnh As Integer = &HE
 Public Const DiodtP2Exp8 As Integer = &H6
 ' defines for Data Translation DIO ports
 Public Const DiodpBitIO As Integer = &H0
 Public Const Diodp8254Trig As Integer = &HA
 Public Const Diodp8254A As Integer = &HC
 Public Const Diodp8254B As Integer = &HD
 Public Const Diodp8254C As Integer = &HE
 Public Const Diodp8254IR As Integer = &HF
 Public Const DiodpP2Local8 As Integer = &H0
 Public Const DiodpP2LocalIR As Integer = &H3
 Public Const DiodpP2Exp8 As Integer = &H0
 Public Const DiodpP2ExpIR As Integer = &H3
 Public Const DiodpP3LocalDig16 As Integer = &H0
 Public Const DiodpP3LocalDigIR As Integer = &H1
 Public Const DiodpP3LocalEnhCtr32 As Integer = &H0
 Public Const DiodpP3LocalEnhCtr16 As Integer = &H1
 Public Const Diodp8255A As Integer = &H0
 Public Const Diodp8255B As Integer = &H1
 Public Const Diodp8255C As Integer = &H2
 Public Const Diodp8255IR As Integer = &H3
 Public Const Diodp8255CHigh As Integer = &H4
 Public Const Diodp8255CLow As Integer = &H5
 Public Const DiodpP3LocalCtr16 As Integer = &H1A
 Public Const DioepP1 As Integer = &H0
 Public Const DioepP2 As Integer = &H1
 Public Const DioepP3 As Integer = &H2
 ' defines for Data Translation DIO Timer Divisors
 Public Const DtodDisabled As Integer = &H0
 Public Const DtodDivideBy5 As Integer = &H1
 Public Const DtodDivideBy6 As Integer = &H2
 Public Const DtodDivideBy10 As Integer = &H3
 ' defines for Data Translation DIO Counter Gates
 Public Const DgcNoGating As Integer = &H0
 Public Const DgcHighTCNM1 As Integer = &H1  ' when the term count of counter N-1 is high
 Public Const DgcHighLevelGateNP1 As Integer = &H2  ' when the level at the gate of counter N+1 is high
 Public Const DgcHighLevelGateNM1 As Integer = &H3  ' when the level at the gate of counter N-1 is high
 Public Const DgcHighLevelGateN As Integer = &H4  ' when the level at the gate of counter N is high
 Public Const DgcLowLevelGateN As Integer = &H5  ' when the level at the gate of counter N is low
 Public Const DgcHighEdgeGateN As Integer = &H6  ' when the gate of counter N goes high
 Public Const DgcLowEdgeGateN As Integer = &H7  '/* when the gate of counter N goes low */
 ' defines for Data Translation DIO Counter Sources
 Public Const DcsTcnM1 As Integer = &H0  ' terminal count of the previous counter
 Public Const DcsSrc1 As Integer = &H1  ' source 1
 Public Const DcsSrc2 As Integer = &H2  ' source 2
 Public Const DcsSrc3 As Integer = &H3  ' source 3
 Public Const DcsSrc4 As Integer = &H4  ' source 4
 Public Const DcsSrc5 As Integer = &H5  ' source 5
 Public Const DcsGate1 As Integer = &H6  ' gate 1
 Public Const DcsGate2 As Integer = &H7  ' gate 2
 Public Const DcsGate3 As Integer = &H8  ' gate 3
 Public Const DcsGate4 As Integer = &H9  ' gate 4
 Public Const DcsGate5 As Integer = &HA  ' gate 5
 Public Const DcsF1 As Integer = &HB  ' 1 MHz clock
 Public Const DcsF2 As Integer = &HC  ' 100 kHz clock
 Public Const DcsF3 As Integer = &HD  ' 10 kHz clock
 Public Const DcsF4 As Integer = &HE  ' 1 kHz clock
 Public Const DcsF5 As Integer = &HF  ' 100 Hz clock
 ' defines for Data Translation DIO Counter Output Controls
 Public Const DocInactiveLow As Integer = &H0  '   inactive  low
 Public Const DocHighTermCntPulse As Integer = &H1  '   High term count pulse
 Public Const DocTCToggled As Integer = &H2  ' Term Count toggled
 Public Const DocInactiveHighImp As Integer = &H3  ' Inactive - high impedance
 Public Const DocLowTermCntPulse As Integer = &H4  '   Low term count pulse
 ' defines for Data Translation DAQ counter load values
 Public Const DmccArm As Integer = &H0
 Public Const DmccLoad As Integer = &H1
 Public Const DmccLoadArm As Integer = &H2
 Public Const DmccDisarmSave As Integer = &H3
 Public Const DmccSave As Integer = &H4
 Public Const DmccDisarm As Integer = &H5  ' may not be used on enhanced counters
 ' defines for Data Translation test values
 Public Const DtstBaseAddressValid As Integer = &H0
 Public Const DtstInterruptLevelValid As Integer = &H1
 Public Const DtstDmaChannelValid As Integer = &H2
 Public Const DtstAdcFifoInputSpeed As Integer = &H3
 Public Const DtstDacFifoOutputSpeed As Integer = &H4
 Public Const DtstIOInputSpeed As Integer = &H5
 Public Const DtstIOOutputSpeed As Integer = &H6
 Public Const DtstFifoAddrDataBusValid As Integer = &H7
 Public Const DtstFifoMemCellValid As Integer = &H8
 Public Const DtstHardwareCompatibility As Integer = &H9
 Public Const DtstFirmwareCompatibility As Integer = &HA
 Public Const DtstExpansionCompatibility As Integer = &HB
 Public Const DtstExpUpgradeCompatibility As Integer = &HC
 Public Const DtstScanListFifoValid As Integer = &HD
 Public Const Dtst_ParamRangeMin As Integer = &H0
 Public Const Dtst_ParamRangeMax As Integer = &HD

<StructLayout(LayoutKind.Sequential)> _
  Structure DaqCalChanConfigT
    Dim DaqCalType As Integer
    Dim channel As Integer
    Dim gain As Integer
    Dim flags As Integer
    Dim extendedFlags As Integer
    Dim reserved1 As Integer
    Dim reserved2 As Integer
    Dim reserved3 As Integer
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqCalPointT
    Dim expectedValue As Double 'Calibration voltage (must be nominal voltage source)
    Dim actualValue As Double 'Measured values at specified channel
  End Structure
  Enum DaqCalSelfCalFlags
    DcsfCalibrateAll = &H1
  End Enum
  'data type to hold daq device info
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqDevInfoT
    Dim AliasName As String 'Alias name for the daq device
    Dim deviceType As Integer 'subsystem type (see published daq device types)
    Dim DeviceSubType As Integer 'A subtype of the device type, for example the device identifier for the USB-DAQ device (see the device identifiers listed in the User Manual for the USB-DAQ device)
    Dim InfoType As Integer
    Dim Tcp As DaqInfoTcpT
    Dim TcpChild As DaqInfoTcpChildT
    Dim Parallel As DaqInfoParallelT
    Dim Pci As DaqInfoPciT
    Dim PcCard As DaqInfoPcCardT
    Dim Usb As DaqInfoUsbT
    Dim Generic As DaqInfoGenericT
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqInfoGenericT
    Dim BasePortAddr As Integer 'base port address
    Dim protocol As Integer
    Dim interruptLevel As Integer
    Dim dmaChannel As Integer
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqInfoParallelT
    Dim LPTPort As Integer 'base address of the LPT parallel port
    Dim protocol As Integer
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqInfoPcCardT
    Dim socket As Integer
    Dim BasePortAddr As Integer 'base address the device uses
    Dim interruptLevel As Integer 'interrupt level the device uses
    Dim DriverInstance As Integer 'socket number the PC-CARD device is in (reserved)
    Dim DaqModel As Integer 'daq device type of the PC card device
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqInfoPciT
    Dim SerialNum As Integer
    Dim Bus As Integer
    Dim Slot As Integer
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqInfoTcpChildT
    Dim ParentAliasName As String
    Dim ExpPort As Integer
    Dim Tcp As DaqInfoTcpT
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqInfoTcpT   'TCP parameters
    Dim IPMode As Integer 'IPV4 mode of connection
    Dim SerialNum As String 'serial number (used for autodetect)
    Dim IPAddress As String 'ip address of the device
  End Structure
  <StructLayout(LayoutKind.Sequential)> _
  Structure DaqInfoUsbT  'USB parameters
    Dim SerialNum As Integer
  End Structure
  Public Const DaqInfoTypeUnknown As Integer = 0
  Public Const DaqInfoTypeGeneric As Integer = 1
  Public Const DaqInfoTypeTcp As Integer = 2
  Public Const DaqInfoTypeTcpChild As Integer = 3
  Public Const DaqInfoTypeParallel As Integer = 4
  Public Const DaqInfoTypePci As Integer = 5
  Public Const DaqInfoTypePcCard As Integer = 6
  Public Const DaqInfoTypeUsb As Integer = 7
  Public Const DaqIPModeAutoDetect As Short = 0
  Public Const DaqIPModeManualIP As Short = 1
  Public Const DaqInfoFlagsCreated As Integer = &H3
  Public Const DaqInfoFlagsNotCreated As Integer = &H2
  Public Const DaqInfoFlagsDetected As Integer = &HC
  Public Const DaqInfoFlagsNotDetected As Integer = &H8
  Public Const DaqInfoFlagsTestPassed As Integer = &H30
  Public Const DaqInfoFlagsTestFailed As Integer = &H20
  Public Const DaqInfoFlagsNew As Integer = &HE
  Public Const DaqInfoFlagsRemoved As Integer = &H23
  Public Const DaqInfoFlagsAvailable As Integer = &H33
  Public Const DaqInfoFlagsMatchAlias As Integer = &H10000
  Public Const DaqInfoFlagsMatchParentAlias As Integer = &H20000
  Public Const DaqInfoFlagsMatchType As Integer = &H30000
  Public Const DaqInfoFlagsMatchSubType As Integer = &H40000
  Public Const DaqInfoFlagsMatchProdGroup As Integer = &H50000
  Public Const DaqInfoFlagsMatchProdFamily As Integer = &H60000
  Public Const DaqInfoFlagsMatchMask As Integer = &HF0000
  ''' <summary>
  ''' A Short constant that is Private to this module.
  ''' </summary>
  Private Const DevInfoLen As Short = 596 ' Use this when dimensioning
  ''' <summary>
  ''' Zero means driver errors are returned as codes. Any nonzero value makes every wrapper raise
  ''' that value as a runtime error on a nonzero driver result.
  ''' </summary>
  Private daqErrnum As Integer
 ''' <summary>
 ''' Declare statements without Ansi or Unicode marshal strings as ANSI, so alias names and file
 ''' names go to daqx.dll in the system code page.
 ''' </summary>
 Declare Function BdaqOpen Lib "daqx.dll" Alias "daqOpen" (ByVal daqName As String) As Integer
 Declare Function BdaqClose Lib "daqx.dll" Alias "daqClose" (ByVal handle As Integer) As Integer
 Declare Function BdaqOnline Lib "daqx.dll" Alias "daqOnline" (ByVal handle As Integer, ByRef online As Integer) As Integer
 Declare Function BdaqSetDefaultErrorHandler Lib "daqx.dll" Alias "daqSetDefaultErrorHandler" (ByVal handler As Integer) As Integer ' handler is not used, DaqX.dll handles errors internally
 Declare Function BdaqSetErrorHandler Lib "daqx.dll" Alias "daqSetErrorHandler" (ByVal handle As Integer, ByVal handler As Integer) As Integer ' handler is not used, DaqX.dll handles errors internally
 Declare Function BdaqProcessError Lib "daqx.dll" Alias "daqProcessError" (ByVal handle As Integer, ByVal errCode As Integer) As Integer ' errCode is not processed
 Declare Function BdaqGetLastError Lib "daqx.dll" Alias "daqGetLastError" (ByVal handle As Integer, ByRef errCode As Integer) As Integer
 Declare Sub BdaqDefaultErrorHandler Lib "daqx.dll" Alias "daqDefaultErrorHandler" (ByVal handle As Integer, ByVal errCode As Integer) ' Not supported
 ''' <summary>
 ''' msg is the first byte of a caller buffer. VBdaqFormatError supplies 256 bytes.
 ''' </summary>
 Declare Function BdaqFormatError Lib "daqx.dll" Alias "daqFormatError" (ByVal errorNum As Integer, ByRef msg As Byte) As Integer ' DaqX will provide the error text for the Daq class
 Declare Function BdaqSetTimeout Lib "daqx.dll" Alias "daqSetTimeout" (ByVal handle As Integer, ByVal mSecTimeout As Integer) As Integer ' If the timeout value is > 0 a exception is called after timeout period
 Declare Function BdaqWaitForEvent Lib "daqx.dll" Alias "daqWaitForEvent" (ByVal handle As Integer, ByVal daqEvent As Integer) As Integer
 Declare Function BdaqWaitForEvents Lib "daqx.dll" Alias "daqWaitForEvents" (ByRef handles_renamed As Integer, ByRef events As Integer, ByVal eventCount As Integer, ByRef eventSet As Integer, ByVal waitMode As Integer) As Integer
 ' Optional flag set in the flags parameter.
 Declare Function BdaqAdcExpSetBank Lib "daqx.dll" Alias "daqAdcExpSetBank" (ByVal handle As Integer, ByVal chan As Integer, ByVal bankType As Integer) As Integer
 Declare Function BdaqAdcExpSetBankEx Lib "daqx.dll" Alias "daqAdcExpSetBankEx" (ByVal handle As Integer, ByVal chan As Integer, ByVal bankType As Integer, ByVal bankSubType As Integer) As Integer
 Declare Function BdaqAdcExpSetChanOption Lib "daqx.dll" Alias "daqAdcExpSetChanOption" (ByVal handle As Integer, ByVal chan As Integer, ByVal optionType As Integer, ByVal optionValue As Single) As Integer
 Declare Function BdaqAdcExpSetModuleOption Lib "daqx.dll" Alias "daqAdcExpSetModuleOption" (ByVal handle As Integer, ByVal chan As Integer, ByVal optionType As Integer, ByVal optionValue As Single) As Integer
 Declare Function BdaqSetOption Lib "daqx.dll" Alias "daqSetOption" (ByVal handle As Integer, ByVal chan As Integer, ByVal flags As Integer, ByVal optionType As Integer, ByVal optionValue As Single) As Integer
 Declare Function BdaqAdcSetMux Lib "daqx.dll" Alias "daqAdcSetMux" (ByVal handle As Integer, ByVal startChan As Integer, ByVal endChan As Integer, ByVal gain As Integer, ByVal flags As Integer) As Integer
 ' Scaning Methods
 Declare Function BdaqAdcSetScan Lib "daqx.dll" Alias "daqAdcSetScan" (ByVal handle As Integer, ByRef channels As Integer, ByRef Gains As Integer, ByRef flags As Integer, ByVal CHANCOUNT As Integer) As Integer
 Declare Function BdaqAdcGetScan Lib "daqx.dll" Alias "daqAdcGetScan" (ByVal handle As Integer, ByRef channels As Integer, ByRef Gains As Integer, ByRef flags As Integer, ByRef CHANCOUNT As Integer) As Integer
 Declare Function BdaqAdcSetSetpoints Lib "daqx.dll" Alias "daqAdcSetSetpoints" (ByVal handle As Integer, ByRef LimitA As Single, ByRef LimitB As Single, ByRef reserved As Single, ByRef SetpointFlags As Integer, ByRef SetpointOutput As Integer, ByRef Output1 As Single, ByRef Output2 As Single, ByRef OutputMask1 As Single, ByRef OutputMask2 As Single, ByVal SetpointCount As Integer) As Integer
 ' Triggering
 ' Convert from voltage to supported trigger values
 Declare Function BdaqAdcCalcTrig Lib "daqx.dll" Alias "daqAdcCalcTrig" (ByVal handle As Integer, ByVal bipolar As Integer, ByVal GainVal As Single, ByVal voltageLevel As Single, ByRef triggerLevel As Short) As Integer
 Declare Function BdaqAdcSetTrig Lib "daqx.dll" Alias "daqAdcSetTrig" (ByVal handle As Integer, ByVal triggerSource As Integer, ByVal rising As Integer, ByVal level As Short, ByVal hysteresis As Short, ByVal channel As Integer) As Integer
 Declare Function BdaqAdcSoftTrig Lib "daqx.dll" Alias "daqAdcSoftTrig" (ByVal handle As Integer) As Integer
 Declare Function BdaqAdcSetTrigEnhanced Lib "daqx.dll" Alias "daqAdcSetTrigEnhanced" (ByVal handle As Integer, ByRef trigSources As Integer, ByRef Gains As Integer, ByRef adcRanges As Integer, ByRef trigSens As Integer, ByRef levels As Single, ByRef hysteresis As Single, ByRef chan As Integer, ByVal CHANCOUNT As Integer, ByRef opStr As Integer) As Integer
 Declare Function BdaqSetTriggerEvent Lib "daqx.dll" Alias "daqSetTriggerEvent" (ByVal handle As Integer, ByVal trigSource As Integer, ByVal trigSensitivity As Integer, ByVal channel As Integer, ByVal gainCode As Integer, ByVal flags As Integer, ByVal channelType As Integer, ByVal level As Single, ByVal variance As Single, ByVal trigEvent As Integer) As Integer
 Declare Function BdaqAdcSetFreq Lib "daqx.dll" Alias "daqAdcSetFreq" (ByVal handle As Integer, ByVal Freq As Single) As Integer
 Declare Function BdaqAdcGetFreq Lib "daqx.dll" Alias "daqAdcGetFreq" (ByVal handle As Integer, ByRef Freq As Single) As Integer
 Declare Function BdaqAdcSetClockSource Lib "daqx.dll" Alias "daqAdcSetClockSource" (ByVal handle As Integer, ByVal clockSource As Integer) As Integer
 ' Set the acquisition mode to pre/post triggering
 Declare Function BdaqAdcSetRate Lib "daqx.dll" Alias "daqAdcSetRate" (ByVal handle As Integer, ByVal mode As Integer, ByVal State As Integer, ByVal reqValue As Single, ByRef actualValue As Single) As Integer
 Declare Function BdaqAdcSetAcq Lib "daqx.dll" Alias "daqAdcSetAcq" (ByVal handle As Integer, ByVal mode As Integer, ByVal preTrigCount As Integer, ByVal postTrigCount As Integer) As Integer
 Declare Function BdaqAdcSetDiskFile Lib "daqx.dll" Alias "daqAdcSetDiskFile" (ByVal handle As Integer, ByVal FileName As String, ByVal openMode As Integer, ByVal PREWRITE As Integer) As Integer ' Not Supported
 ' Transfering Methods
 Declare Function BdaqAdcArm Lib "daqx.dll" Alias "daqAdcArm" (ByVal handle As Integer) As Integer
 Declare Function BdaqAdcDisarm Lib "daqx.dll" Alias "daqAdcDisarm" (ByVal handle As Integer) As Integer
 Declare Function BdaqAdcTransferSetBuffer Lib "daqx.dll" Alias "daqAdcTransferSetBuffer" (ByVal handle As Integer, ByRef buf As Short, ByVal ScanCount As Integer, ByVal transferMask As Integer) As Integer
 Declare Function BdaqAdcTransferStart Lib "daqx.dll" Alias "daqAdcTransferStart" (ByVal handle As Integer) As Integer
 Declare Function BdaqAdcTransferGetStat Lib "daqx.dll" Alias "daqAdcTransferGetStat" (ByVal handle As Integer, ByRef active As Integer, ByRef retCount As Integer) As Integer
 Declare Function BdaqAdcTransferStop Lib "daqx.dll" Alias "daqAdcTransferStop" (ByVal handle As Integer) As Integer
 Declare Function BdaqAdcTransferBufData Lib "daqx.dll" Alias "daqAdcTransferBufData" (ByVal handle As Integer, ByRef buf As Short, ByVal ScanCount As Integer, ByVal bufMask As Integer, ByRef retCount As Integer) As Integer ' Not Supported
 ' Buffer rotation method helps to determine scan order
 Declare Function BdaqAdcBufferRotate Lib "daqx.dll" Alias "daqAdcBufferRotate" (ByVal handle As Integer, ByRef buf As Short, ByVal ScanCount As Integer, ByVal CHANCOUNT As Integer, ByVal retCount As Integer) As Integer ' Not Supported
 ' Reading Methods
 Declare Function BdaqAdcRd Lib "daqx.dll" Alias "daqAdcRd" (ByVal handle As Integer, ByVal chan As Integer, ByRef sample As Short, ByVal gain As Integer, ByVal flags As Integer) As Integer
 Declare Function BdaqAdcRdScan Lib "daqx.dll" Alias "daqAdcRdScan" (ByVal handle As Integer, ByVal startChan As Integer, ByVal endChan As Integer, ByRef buf As Short, ByVal gain As Integer, ByVal flags As Integer) As Integer
 Declare Function BdaqAdcRdN Lib "daqx.dll" Alias "daqAdcRdN" (ByVal handle As Integer, ByVal chan As Integer, ByRef buf As Short, ByVal ScanCount As Integer, ByVal triggerSource As Integer, ByVal rising As Integer, ByVal level As Short, ByVal Freq As Single, ByVal gain As Integer, ByVal flags As Integer) As Integer
 Declare Function BdaqAdcRdScanN Lib "daqx.dll" Alias "daqAdcRdScanN" (ByVal handle As Integer, ByVal startChan As Integer, ByVal endChan As Integer, ByRef buf As Short, ByVal ScanCount As Integer, ByVal triggerSource As Integer, ByVal rising As Integer, ByVal level As Short, ByVal Freq As Single, ByVal gain As Integer, ByVal flags As Integer) As Integer
 ' A/D Data Conversion Methods
 Declare Function BdaqAdcSetDataFormat Lib "daqx.dll" Alias "daqAdcSetDataFormat" (ByVal handle As Integer, ByVal RawFormat As Integer, ByVal PostProcFormat As Integer) As Integer 'Obsolete
 Declare Function BdaqCvtRawDataFormat Lib "daqx.dll" Alias "daqCvtRawDataFormat" (ByRef buf As Short, ByVal action As Integer, ByVal lastRetCount As Integer, ByVal ScanCount As Integer, ByVal CHANCOUNT As Integer) As Integer
 Declare Function BdaqDacSetOutputMode Lib "daqx.dll" Alias "daqDacSetOutputMode" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal outputMode As Integer) As Integer
 ' Wrting Methods
 Declare Function BdaqDacWt Lib "daqx.dll" Alias "daqDacWt" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal dataVal As Short) As Integer
 Declare Function BdaqDacWtMany Lib "daqx.dll" Alias "daqDacWtMany" (ByVal handle As Integer, ByRef deviceTypes As Integer, ByRef Chans As Integer, ByRef dataVals As Short, ByVal count As Integer) As Integer ' Not Supported
 ' Wave Triggering
 Declare Function BdaqDacWaveSetTrig Lib "daqx.dll" Alias "daqDacWaveSetTrig" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal triggerSource As Integer, ByVal rising As Integer) As Integer
 Declare Function BdaqDacWaveSoftTrig Lib "daqx.dll" Alias "daqDacWaveSoftTrig" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer
 ' Wave Freq Seting
 Declare Function BdaqDacWaveSetClockSource Lib "daqx.dll" Alias "daqDacWaveSetClockSource" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal clockSource As Integer) As Integer
 Declare Function BdaqDacWaveSetFreq Lib "daqx.dll" Alias "daqDacWaveSetFreq" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal Freq As Single) As Integer
 Declare Function BdaqDacWaveGetFreq Lib "daqx.dll" Alias "daqDacWaveGetFreq" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByRef Freq As Single) As Integer
 Declare Function BdaqDacWaveSetMode Lib "daqx.dll" Alias "daqDacWaveSetMode" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal mode As Integer, ByVal updateCount As Integer) As Integer
 Declare Function BdaqDacWaveSetBuffer Lib "daqx.dll" Alias "daqDacWaveSetBuffer" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByRef buf As Short, ByVal ScanCount As Integer, ByVal transferMask As Integer) As Integer
 ' Wave forms (predefine,user,disk file)
 Declare Function BdaqDacWaveSetUserWave Lib "daqx.dll" Alias "daqDacWaveSetUserWave" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer
 Declare Function BdaqDacWaveSetPredefWave Lib "daqx.dll" Alias "daqDacWaveSetPredefWave" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal waveType As Integer, ByVal AMPLITUDE As Integer, ByVal offset As Integer, ByVal dutycycle As Integer, ByVal phaseShift As Integer) As Integer
 Declare Function BdaqDacWaveSetDiskFile Lib "daqx.dll" Alias "daqDacWaveSetDiskFile" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal FileName As String, ByVal numUpdateCycles As Integer, ByVal offsetBytes As Integer, ByVal offsetUpdateCycles As Integer, ByVal dataFormat As Integer) As Integer
 ' Wave Arming
 Declare Function BdaqDacWaveArm Lib "daqx.dll" Alias "daqDacWaveArm" (ByVal handle As Integer, ByVal deviceType As Integer) As Integer
 Declare Function BdaqDacWaveDisarm Lib "daqx.dll" Alias "daqDacWaveDisarm" (ByVal handle As Integer, ByVal deviceType As Integer) As Integer
 ' Wave 'Transfer' Methods
 Declare Function BdaqDacTransferStart Lib "daqx.dll" Alias "daqDacTransferStart" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer ' Not Supported
 Declare Function BdaqDacTransferGetStat Lib "daqx.dll" Alias "daqDacTransferGetStat" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByRef active As Integer, ByRef retCount As Integer) As Integer ' Not Supported
 Declare Function BdaqDacTransferStop Lib "daqx.dll" Alias "daqDacTransferStop" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer ' Not Supported
 Declare Function BdaqCvtSetAdcRange Lib "daqx.dll" Alias "daqCvtSetAdcRange" (ByVal ADmin As Single, ByVal ADmax As Single) As Integer
 Declare Function BdaqCvtLinearSetup Lib "daqx.dll" Alias "daqCvtLinearSetup" (ByVal nscan As Integer, ByVal readingsPos As Integer, ByVal nReadings As Integer, ByVal signal1 As Single, ByVal voltage1 As Single, ByVal signal2 As Single, ByVal voltage2 As Single, ByVal avg As Integer) As Integer
 Declare Function BdaqCvtLinearConvert Lib "daqx.dll" Alias "daqCvtLinearConvert" (ByRef counts As Short, ByVal SCANS As Integer, ByRef fValues As Single, ByVal nValues As Integer) As Integer
 Declare Function BdaqCvtLinearSetupConvert Lib "daqx.dll" Alias "daqCvtLinearSetupConvert" (ByVal nscan As Integer, ByVal readingsPos As Integer, ByVal nReadings As Integer, ByVal signal1 As Single, ByVal voltage1 As Single, ByVal signal2 As Single, ByVal voltage2 As Single, ByVal avg As Integer, ByRef counts As Short, ByVal SCANS As Integer, ByRef fValues As Single, ByVal nValues As Integer) As Integer
 Declare Function BdaqCalSetup Lib "daqx.dll" Alias "daqCalSetup" (ByVal handle As Integer, ByVal nscan As Integer, ByVal readingsPos As Integer, ByVal nReadings As Integer, ByVal chanType As Integer, ByVal chanGain As Integer, ByVal startChan As Integer, ByVal bipolar As Integer, ByVal noOffset As Integer) As Integer
 Declare Function BdaqCalConvert Lib "daqx.dll" Alias "daqCalConvert" (ByVal handle As Integer, ByRef counts As Short, ByVal SCANS As Integer) As Integer
 Declare Function BdaqCalSetupConvert Lib "daqx.dll" Alias "daqCalSetupConvert" (ByVal handle As Integer, ByVal nscan As Integer, ByVal readingsPos As Integer, ByVal nReadings As Integer, ByVal chanType As Integer, ByVal chanGain As Integer, ByVal startChan As Integer, ByVal bipolar As Integer, ByVal noOffset As Integer, ByRef counts As Short, ByVal SCANS As Integer) As Integer
 Declare Function BdaqReadCalFile Lib "daqx.dll" Alias "daqReadCalFile" (ByVal handle As Integer, ByVal calfile As String) As Integer
 Declare Function BdaqCalSelectInputSignal Lib "daqx.dll" Alias "daqCalSelectInputSignal" (ByVal handle As Integer, ByRef inputSignal As Integer) As Integer
 Declare Function BdaqCalSelectCalTable Lib "daqx.dll" Alias "daqCalSelectCalTable" (ByVal handle As Integer, ByVal TableType As Integer) As Integer
 Declare Function BdaqCalSetConstants Lib "daqx.dll" Alias "daqCalSetConstants" (ByVal handle As Integer, ByVal channel As Integer, ByVal gain As Integer, ByVal range As Integer, ByVal gainConstant As Integer, ByVal offsetConstant As Integer) As Integer
 Declare Function BdaqCalGetConstants Lib "daqx.dll" Alias "daqCalGetConstants" (ByVal handle As Integer, ByVal channel As Integer, ByVal gain As Integer, ByVal range As Integer, ByRef gainConstant As Short, ByRef offsetConstant As Short) As Integer
 Declare Function BdaqCalSaveConstants Lib "daqx.dll" Alias "daqCalSaveConstants" (ByVal handle As Integer, ByVal channel As Integer) As Integer
 Declare Function BdaqConfCalConstants Lib "daqx.dll" Alias "daqConfCalConstants" (ByVal handle As Integer, ByVal chan As Integer, ByVal gain As Integer, ByVal adcRange As Integer, ByRef gainConst As Short, ByRef offsetConst As Short, ByVal operation As Integer, ByVal TableType As Integer, ByVal inputdat As Integer, ByVal optionType As Integer) As Integer
 Declare Function BdaqAutoZeroCompensate Lib "daqx.dll" Alias "daqAutoZeroCompensate" (ByVal zero As Integer) As Integer ' PrtDB4/516 (non-PnP) Auto zero compensate
 Declare Function BdaqZeroSetup Lib "daqx.dll" Alias "daqZeroSetup" (ByVal nscan As Integer, ByVal zeroPos As Integer, ByVal readingsPos As Integer, ByVal nReadings As Integer) As Integer
 Declare Function BdaqZeroConvert Lib "daqx.dll" Alias "daqZeroConvert" (ByRef counts As Short, ByVal SCANS As Integer) As Integer
 Declare Function BdaqZeroSetupConvert Lib "daqx.dll" Alias "daqZeroSetupConvert" (ByVal nscan As Integer, ByVal zeroPos As Integer, ByVal readingsPos As Integer, ByVal nReadings As Integer, ByRef counts As Short, ByVal SCANS As Integer) As Integer
 Declare Function BdaqZeroDbk19 Lib "daqx.dll" Alias "daqZeroDbk19" (ByVal zero As Integer) As Integer
 Declare Function BdaqCvtRtdConvert Lib "daqx.dll" Alias "daqCvtRtdConvert" (ByRef counts As Short, ByVal SCANS As Integer, ByRef temp As Short, ByVal ntemp As Integer) As Integer
 Declare Function BdaqCvtRtdSetup Lib "daqx.dll" Alias "daqCvtRtdSetup" (ByVal nscan As Integer, ByVal startPosition As Integer, ByVal nRtd As Integer, ByVal rtdType As Integer, ByVal avg As Integer) As Integer
 Declare Function BdaqCvtRtdSetupConvert Lib "daqx.dll" Alias "daqCvtRtdSetupConvert" (ByVal nscan As Integer, ByVal startPosition As Integer, ByVal nRtd As Integer, ByVal rtdType As Integer, ByVal avg As Integer, ByRef counts As Short, ByVal SCANS As Integer, ByRef temp As Short, ByVal ntemp As Integer) As Integer
 Declare Function BdaqIOReadBit Lib "daqx.dll" Alias "daqIOReadBit" (ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByVal bitNum As Integer, ByRef bitValue As Integer) As Integer
 Declare Function BdaqIORead Lib "daqx.dll" Alias "daqIORead" (ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByRef value As Integer) As Integer
 Declare Function BdaqIOWriteBit Lib "daqx.dll" Alias "daqIOWriteBit" (ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByVal bitNum As Integer, ByVal bitValue As Integer) As Integer
 Declare Function BdaqIOWrite Lib "daqx.dll" Alias "daqIOWrite" (ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByVal value As Integer) As Integer
 Declare Function BdaqIOGet8255Conf Lib "daqx.dll" Alias "daqIOGet8255Conf" (ByVal handle As Integer, ByVal portA As Integer, ByVal portB As Integer, ByVal portCHigh As Integer, ByVal portCLow As Integer, ByRef config As Integer) As Integer
 Declare Function Bdaq9513SetMasterMode Lib "daqx.dll" Alias "daq9513SetMasterMode" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal foutDiv As Integer, ByVal cntSource As Integer, ByVal comp1 As Integer, ByVal comp2 As Integer, ByVal tod As Integer) As Integer ' tod is not used
 Declare Function Bdaq9513SetAlarm Lib "daqx.dll" Alias "daq9513SetAlarm" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal alarmNum As Integer, ByVal alarmVal As Integer) As Integer ' whichDevice is not used
 Declare Function Bdaq9513SetCtrMode Lib "daqx.dll" Alias "daq9513SetCtrMode" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal ctrNum As Integer, ByVal gateCtrl As Integer, ByVal cntEdge As Integer, ByVal cntSource As Integer, ByVal specGate As Integer, ByVal reload As Integer, ByVal cntRepeat As Integer, ByVal cntType As Integer, ByVal cntDir As Integer, ByVal outputCtrl As Integer) As Integer
 Declare Function Bdaq9513MultCtrl Lib "daqx.dll" Alias "daq9513MultCtrl" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal ctrCmd As Integer, ByVal CTR1 As Integer, ByVal ctr2 As Integer, ByVal ctr3 As Integer, ByVal ctr4 As Integer, ByVal ctr5 As Integer) As Integer
 Declare Function Bdaq9513GetHold Lib "daqx.dll" Alias "daq9513GetHold" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal ctrNum As Integer, ByRef ctrVal As Short) As Integer
 Declare Function Bdaq9513SetHold Lib "daqx.dll" Alias "daq9513SetHold" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal ctrNum As Integer, ByVal ctrVal As Short) As Integer
 Declare Function Bdaq9513SetLoad Lib "daqx.dll" Alias "daq9513SetLoad" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal ctrNum As Integer, ByVal ctrVal As Short) As Integer
 Declare Function Bdaq9513RdFreq Lib "daqx.dll" Alias "daq9513RdFreq" (ByVal handle As Integer, ByVal deviceType As Integer, ByVal whichDevice As Integer, ByVal interval As Integer, ByVal cntSource As Integer, ByRef count As Integer) As Integer
 ' Test
 Declare Function BdaqTest Lib "daqx.dll" Alias "daqTest" (ByVal handle As Integer, ByVal command_Renamed As Integer, ByVal count As Integer, ByRef cmdAvailable As Integer, ByRef Result As Integer) As Integer
 ''' <summary>
 ''' Device info is passed as a byte buffer, not as DaqDevInfoT.
 ''' </summary>
 Declare Function BdaqGetDeviceInfo Lib "daqx.dll" Alias "daqGetDeviceInfo" (ByVal handle As Integer, ByRef DevInfo As Byte) As Integer
 Declare Function BdaqCreateDevice Lib "daqx.dll" Alias "daqCreateDevice" (ByRef DevInfo As Byte) As Integer
 Declare Function BdaqDeleteDevice Lib "daqx.dll" Alias "daqDeleteDevice" (ByVal AliasName As String) As Integer
 Declare Function BdaqGetDeviceInventory Lib "daqx.dll" Alias "daqGetDeviceInventory" (ByRef InfoList As Byte, ByRef InfoListCount As Integer, ByRef MatchInfo As Byte, ByVal flags As Integer) As Integer
 '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
 ' Module _IOtechScopeSpecific:
 ' This module is used for any IOtech specific to the IBIS communication
 ' with the IOtech cards
 '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
 ' Handle for the IOTech card
 Public IHandle As Integer = -1
  Public Function IOTechOpen() As Boolean
    'Opens the IOTech card, returns true is successful or false if error
    ' Modification history:
    ' 09/13/07  Handle DB1000 and DB2000 cards.
    Dim ReturnVal As Boolean = False
    Try
      ' Any open handle is closed first so reopening does not leave the earlier one open.
      ' IOTechClose does not reset IHandle; the open below overwrites it.
      If IHandle >= 0 Then Call IOTechClose()
      ' Only the exact brand "DB1000" selects the DaqBoard1K0 alias. An empty, misspelled or any
      ' other brand opens DaqBoard2K0.
      If setup.IOBrand = "DB1000" Then
        IHandle = VBdaqOpen("DaqBoard1K0")
      Else
        IHandle = VBdaqOpen("DaqBoard2K0")
      End If

      ' A negative handle from the driver means the open failed. The Integer 0 or 1 assigned below
      ' becomes False or True under Option Strict Off.
      If IHandle < 0 Then '0 means OK, see manual
        ReturnVal = 0
      Else
        ReturnVal = 1
      End If
    Catch
      ReturnVal = 0
    End Try
    Return ReturnVal
  End Function
  ''' <summary>
  ''' There is no return type, so under Option Strict Off this returns an Object holding True.
  ''' </summary>
  Public Function IOTechClose()
    'close the DAQ card
    Dim ReturnVal As Boolean = False
    Dim status As Integer
    ' The driver close runs only when setup.IOIsInitialised is set. Its status is discarded, and
    ' the function returns True whether the close ran, succeeded or failed.
    If setup.IOIsInitialised Then status = VBdaqClose(IHandle) '0 means OK
    ReturnVal = 1
    Return ReturnVal
  End Function
  Public Function IOTechInitialiseAIReaderChannels() As Boolean
    'Initialise the Read channels array
    Dim ReturnVal As Boolean = False
    Dim chan As Integer
    Dim REPEAT As Integer
    Dim cnt As Integer
    ' These assignments change setup itself. IOTechInitialiseAIReader and
    ' IOTechAcquireReadChannels size their buffers from them, so this routine must run before
    ' either of them.
    setup.IONumberOfReadScans = 2 ' DEFINES THE AVERAGING
    setup.IONumberOfReadRepeats = 10 ' DEFINES  THE REPEATS  Used to be 3 (but statistics were a bit wonky)
    ReDim garrReadChannelList((UBound(garrReadChannels) + 1) * setup.IONumberOfReadRepeats - 1)
    cnt = 0
    ' Each read channel is repeated IONumberOfReadRepeats times in a row. For example, channels
    ' {3, 5} with 10 repeats give a 20-entry list: entries 0-9 are 3 and entries 10-19 are 5. An
    ' empty garrReadChannels gives an empty list, but later setup reads its element 0, so at least
    ' one read channel is required.
    For chan = 0 To UBound(garrReadChannels)
      For REPEAT = 0 To setup.IONumberOfReadRepeats - 1
        garrReadChannelList(chan * setup.IONumberOfReadRepeats + REPEAT) = garrReadChannels(chan)
      Next REPEAT
    Next chan
    ReDim garrReadGains(UBound(garrReadChannelList))
    ReDim garrReadFlags(UBound(garrReadChannelList))
    For chan = 0 To UBound(garrReadGains)
      ' Gain code 0 is the same value as DgainX1.
      garrReadGains(chan) = 0
      garrReadFlags(chan) = &H800002 '&H800002 for single channel ' &H800006 ' 'for 2 channels
    Next chan
    ReturnVal = 1
    Return ReturnVal
  End Function
  Public Function IOTechInitialiseAIReader() As Boolean
    'Initialise the A/D reader channels
    ' MODIFICATION HISTORY
    ' 10/11/07  Can probably re-write the whole thing. A lot redundant (is essentially same as Scanner).
    '               Removed unused variables.
    Dim chan As Integer = 0
    Dim ReturnVal As Boolean = False
    Dim Status As Integer = 0
    Dim SpeedRequired As Single
    Dim SpeedAchievable As Single
    Dim InterConvSpeed As Single
    Dim ActualFreq As Single
    ' ReDim without Preserve creates a new array each time this runs. The buffer therefore has to
    ' be handed to the driver again after it, which the transfer-buffer call below does with the
    ' new array.
    ReDim garrReadBufferVB6(((UBound(garrReadChannels) + 1) * setup.IONumberOfReadScans * setup.IONumberOfReadRepeats) - 1)
    For chan = 0 To UBound(garrReadBufferVB6)
      garrReadBufferVB6(chan) = 0
    Next chan

    Status = VBdaqAdcSetClockSource(IHandle, 0) ' Set up for external trigger
    Status = VBdaqSetTimeout(IHandle, 10000) '10 Sec Timeout
    ' The scan rate is the number of scans times the mains frequency. For example, 2 scans at 50
    ' Hz request 100 scans per second, so the two scans span 20 ms, one mains period.
    SpeedRequired = setup.IONumberOfReadScans * setup.IOPowerLineFrequency
    SpeedAchievable = 0.00001 * (UBound(garrReadChannelList) + 1) ' 100 kHz
    InterConvSpeed = 1 / SpeedRequired
    If InterConvSpeed < SpeedAchievable Then ' Too fast
    End If
    ' The count is a post-trigger count with no pre-trigger scans, so acquisition ends after
    ' IONumberOfReadScans scans of the full list.
    Status = VBdaqAdcSetAcq(IHandle, DaamNShot, 0, setup.IONumberOfReadScans)
    Status = VBdaqAdcSetScan(IHandle, garrReadChannelList, garrReadGains, garrReadFlags, UBound(garrReadChannelList) + 1)
    Status = VBdaqAdcTransferSetBuffer(IHandle, garrReadBufferVB6, setup.IONumberOfReadScans, &H10) ' Input
    ' Start and stop triggers take their channel, gain and flags from the first list entry, with
    ' level and variance of 0. The start is immediate.
    Status = VBdaqSetTriggerEvent(IHandle, DatsImmediate, DetsRisingEdge, garrReadChannelList(0), garrReadGains(0), garrReadFlags(0), DaqTypeAnalogLocal, 0, 0, DaqStartEvent)
    ' The stop event ends the acquisition after the scan count given to VBdaqAdcSetAcq.
    Status = VBdaqSetTriggerEvent(IHandle, DatsScanCount, DetsRisingEdge, garrReadChannelList(0), garrReadGains(0), garrReadFlags(0), DaqTypeAnalogLocal, 0, 0, DaqStopEvent)
    Status = VBdaqAdcSetRate(IHandle, DarmFrequency, 1, SpeedRequired, ActualFreq)
    If ActualFreq = 0 Then
    End If
    ' One averaged voltage is held per channel per scan. For example, 2 channels and 2 scans give
    ' 4 elements, indexed chan + n * channel count.
    ReDim garrReadChannelVolts(((UBound(garrReadChannels) + 1) * setup.IONumberOfReadScans) - 1)
    ReturnVal = 1
    Return ReturnVal
  End Function
  Public Function IOTechAcquireReadChannels()
    'Acquire the channel data, average and put results in third column of ReadList array
    Dim chan As Integer
    Dim repeat As Integer
    Dim ChannelTotal As Single
    Dim ChannelDatum As Single
    Dim ChannelArrayPos As Integer
    Dim n As Integer
    Dim min As Integer ' DISCARD  multiply discard frac times total scans
    Dim stat As Integer
    Dim SpeedRequired As Single
    Dim SpeedAchievable As Single
    Dim InterConvSpeed As Single
    Dim ActualFreq As Single
    Dim ReturnVal As Boolean = False
    ' The read buffer is reallocated here as well, so the full configuration is repeated and the
    ' transfer buffer is registered again before arming. Reusing a buffer registered by an earlier
    ' call would point the driver at the old array.
    ReDim garrReadBufferVB6(((UBound(garrReadChannels) + 1) * setup.IONumberOfReadScans * setup.IONumberOfReadRepeats) - 1)
    For chan = 0 To UBound(garrReadBufferVB6)
      garrReadBufferVB6(chan) = 0
    Next chan
    stat = VBdaqAdcSetClockSource(IHandle, 0) ' Set up for external trigger?
    stat = VBdaqSetTimeout(IHandle, 10000) ' 10 sec Timeout
    SpeedRequired = setup.IONumberOfReadScans * setup.IOPowerLineFrequency
    SpeedAchievable = 0.00001 * (UBound(garrReadChannelList) + 1) ' 100 kHz
    InterConvSpeed = 1 / SpeedRequired
    If InterConvSpeed < SpeedAchievable Then ' Too fast
    End If
    stat = VBdaqAdcSetAcq(IHandle, DaamNShot, 0, setup.IONumberOfReadScans)
    stat = VBdaqAdcSetScan(IHandle, garrReadChannelList, garrReadGains, garrReadFlags, UBound(garrReadChannelList) + 1)
    stat = VBdaqAdcTransferSetBuffer(IHandle, garrReadBufferVB6, setup.IONumberOfReadScans, &H10) ' Input
    stat = VBdaqSetTriggerEvent(IHandle, DatsImmediate, DetsRisingEdge, garrReadChannelList(0), garrReadGains(0), garrReadFlags(0), DaqTypeAnalogLocal, 0, 0, DaqStartEvent)
    stat = VBdaqSetTriggerEvent(IHandle, DatsScanCount, DetsRisingEdge, garrReadChannelList(0), garrReadGains(0), garrReadFlags(0), DaqTypeAnalogLocal, 0, 0, DaqStopEvent)
    stat = VBdaqAdcSetRate(IHandle, DarmFrequency, 1, SpeedRequired, ActualFreq)
    If ActualFreq = 0 Then
    End If
    ' The transfer is started before the trigger is armed. With an immediate start trigger, arming
    ' begins the acquisition, and scans go into the registered buffer.
    stat = VBdaqAdcTransferStart(IHandle) ' Start the transfer  buffering mode NON-Blocking
    stat = VBdaqAdcArm(IHandle)
    ' This blocks the calling thread until the acquisition is done or the 10 s timeout set above
    ' expires. A timeout is returned as a code here unless daqErrnum is nonzero.
    stat = VBdaqWaitForEvent(IHandle, DteAdcDone) ' Wait for ADC done event
    stat = VBdaqAdcTransferStop(IHandle) ' We  are  done  now  - stop  the  transfer
    stat = VBdaqAdcDisarm(IHandle) ' We  are  done  collecting  data  -  Disarm  the trigger
    ' This is the number of leading repeats per channel that are dropped before averaging. For
    ' example, 10 repeats with a fraction of 0.3 drop 3 and average the last 7. A fraction of 1
    ' leaves no repeats, and 0 divided by 0 below gives NaN. Keep the fraction below 1 so at least
    ' one repeat is averaged.
    min = Int(Math.Abs(setup.IONumberOfReadRepeats * setup.IODiscardFraction))
    For n = 0 To setup.IONumberOfReadScans - 1 ' LOOP for all the rows in array
      For chan = 0 To UBound(garrReadChannels) ' LOOP for all the channels
        garrReadChannelVolts(chan + n * (UBound(garrReadChannels) + 1)) = 0
        ChannelTotal = 0
        ' REPEAT and the declared repeat are the same variable, because VB names are not
        ' case-sensitive.
        For REPEAT = (min + 1) To setup.IONumberOfReadRepeats ' Loop for all repeats
          ' REPEAT runs from 1, hence the -1. The buffer is scan-major, and within a scan each
          ' channel's repeats are adjacent. With 10 repeats and a 20-entry list, scan n=1, chan=1,
          ' REPEAT=4 reads index 3 + 10 + 20 = 33.
          ChannelArrayPos = REPEAT + chan * setup.IONumberOfReadRepeats - 1 + n * (UBound(garrReadChannelList) + 1)
          ChannelDatum = ConvertIntegerToSingle(garrReadBufferVB6(ChannelArrayPos)) ' Datum is read value
          ChannelTotal += ChannelDatum ' Add each repeat together
        Next REPEAT ' Next repeat
        ' The divisor is repeats minus discarded repeats; Integer arithmetic is fine because
        ' ChannelTotal is Single. If min exceeds the repeat count, the loop above does not run and
        ' the result is 0 divided by a negative number.
        ChannelTotal /= (setup.IONumberOfReadRepeats - min) ' Calculate average of the values not discarded
        ' The scaling cancels IORefVolts: (10/R)*(T*2R/65536 - R) is T*20/65536 - 10 for any
        ' nonzero R. So T=0 gives -10 V, T=32768 gives 0 V and T=65535 gives about +9.9997 V,
        ' whatever IORefVolts is. A zero IORefVolts gives a non-numeric result.
        garrReadChannelVolts(chan + n * (UBound(garrReadChannels) + 1)) = (10 / setup.IORefVolts) * (ChannelTotal * (2 * setup.IORefVolts / 65536) - setup.IORefVolts)
      Next chan ' Next channel
    Next n
    ReturnVal = 1
    Return ReturnVal
  End Function
  Public Function IOTechInitialiseAIScannerChannels() As Boolean
    'Initialise the A/D  scanner channels
    ' MODIFICATION HISTORY
    ' 09/13/07  SIMPLIFIED THE WHOLE FUNCTION AS A LOT IS REDUNDANT
    ' This is a lot more complicated than the simple Card we are currently using, It
    ' will only support the channels relating to the first Card in the Daq.
    ' First map from to give synchronsed time series from different boards.
    Dim ReturnVal As Boolean = False
    Dim chan As Integer
    ReDim garrScanChannelList(UBound(garrScanChannels))
    For chan = 0 To UBound(garrScanChannels)
      garrScanChannelList(chan) = garrScanChannels(chan)
    Next chan
    ReDim garrScanGains(UBound(garrScanChannelList))
    ReDim garrScanFlags(UBound(garrScanChannelList))
    For chan = 0 To UBound(garrScanGains) ' Gains = 0 to 5, Flags for single ended
      garrScanGains(chan) = 0
      garrScanFlags(chan) = &H800002
    Next chan
    ReturnVal = 1
    Return ReturnVal
  End Function
  ''' <summary>
  ''' Each driver step has its own Try, so a thrown error shows a warning and the next step still
  ''' runs. Status codes are overwritten and not checked. The function always returns True unless
  ''' the scan-count line throws.
  ''' </summary>
  Public Function IOTechInitialiseAIScanner(ByVal Frequency As Single, ByVal minFrequency As Single, ByVal Resolution As Single) As Boolean
    ' Configure the IOTec Daq system
    Dim chan As Integer
    Dim Status As Integer = 0
    Dim SpeedRequired As Single
    Dim NumberOfScans As Integer
    Dim ActualFreq As Single
    Dim ReturnVal As Boolean = False
    ' For example, Frequency 1000 and Resolution 10 give 2 * 100 = 200 scans, and 1000/3 gives 2 *
    ' 333 = 666 because CInt rounds. This line is outside any Try. A zero Resolution makes the
    ' quotient infinite, and CInt's OverflowException goes straight to the caller.
    NumberOfScans = 2 * CInt(Frequency / Resolution)

    Try
      ' A negative scan count makes this ReDim throw. The warning is shown and the previous
      ' buffer, with its old size, stays in use by the later steps.
      ReDim garrScanBufferVB6(((UBound(garrScanChannels) + 1) * NumberOfScans) - 1)
      For chan = 0 To UBound(garrScanBufferVB6)
        garrScanBufferVB6(chan) = 0
      Next chan
    Catch
      Call DisplayMessage("Scan buffer error", 0, "Warning")
    End Try
    Try
      Status = VBdaqAdcSetClockSource(IHandle, 0) ' Set up for external trigger?
    Catch
      Call DisplayMessage("Set Clock Source error", 0, "Warning")
    End Try
    Try
      Status = VBdaqAdcSetAcq(IHandle, DaamNShot, 0, NumberOfScans)
    Catch
      Call DisplayMessage("ADC Set Acq Error", 0, "Warning")
    End Try
    Try
      Status = VBdaqAdcSetScan(IHandle, garrScanChannelList, garrScanGains, garrScanFlags, UBound(garrScanChannelList) + 1)
    Catch
      Call DisplayMessage("ADC Seet Scan error", 0, "Warning")
    End Try
    Try
      ' The buffer is registered for NumberOfScans scans of the whole scan list, matching the size
      ' allocated above.
      Status = VBdaqAdcTransferSetBuffer(IHandle, garrScanBufferVB6, NumberOfScans, &H10) ' Input
    Catch
      Call DisplayMessage("ADC Set ADC Transfer Set Buffer Error", 0, "Warning")
    End Try

    Try
      Status = VBdaqSetTriggerEvent(IHandle, DatsImmediate, DetsRisingEdge, garrScanChannelList(0), garrScanGains(0), _
          garrScanFlags(0), DaqTypeAnalogLocal, 0, 0, DaqStartEvent)
    Catch
      Call DisplayMessage("Set Trigger Start Event error", 0, "Warning")
    End Try

    Try
      Status = VBdaqSetTriggerEvent(IHandle, DatsScanCount, DetsRisingEdge, garrScanChannelList(0), _
          garrScanGains(0), garrScanFlags(0), DaqTypeAnalogLocal, 0, 0, DaqStopEvent)
    Catch
      Call DisplayMessage("Set Trigger Stop Event error", 0, "Warning")
    End Try

    ' The buffer length divided by the list length equals NumberOfScans, so the rate is Frequency
    ' * NumberOfScans. For example, 4 channels and 200 scans make an 800-element buffer, and 800/4
    ' = 200, so Frequency 1000 requests 200000. If the ReDim above failed, this uses the size of
    ' the previous buffer.
    SpeedRequired = Frequency * (UBound(garrScanBufferVB6) + 1) / (UBound(garrScanChannelList) + 1)
    Try
      Status = VBdaqAdcSetRate(IHandle, DarmFrequency, 1, SpeedRequired, ActualFreq)
    Catch
      Call DisplayMessage("Set Rate scan error" & SpeedRequired, 0, "Warning")
    End Try
    If ActualFreq = 0 Then
    End If
    Try
      ReDim garrScanChannelVolts(((UBound(garrScanChannels) + 1) * NumberOfScans) - 1)
    Catch
      Call DisplayMessage("Redim Scan Channel Volts Error", 0, "Warning")
    End Try
    ReturnVal = 1
    Return ReturnVal
  End Function
  ''' <summary>
  ''' Stopping here means reloading the reader configuration over the scan settings. No transfer
  ''' stop or disarm is issued by this routine itself.
  ''' </summary>
  Public Function IOTechStopAIScanner() As Boolean
    'Stop  the  scanner
    Dim ReturnVal As Boolean = False
    Call IOTechInitialiseAIReader()
    ReturnVal = 1
    Return ReturnVal
  End Function
  ''' <summary>
  ''' NumberOfScans must not exceed the count used in IOTechInitialiseAIScanner. garrScanBufferVB6
  ''' and garrScanChannelVolts were sized from that count, and the loop below indexes them up to
  ''' NumberOfScans times the list length.
  ''' </summary>
  Public Function IOTechAcquireAIScanChannels(ByVal NumberOfScans As Integer) As Boolean
    'Acquire the channel data, average and put results in third column of ReadList array
    'not usen in IBIS (only ibisDAQ)
    Dim chan As Integer
    Dim ChannelDatum As Single
    Dim ChannelArrayPos As Integer
    Dim scan As Integer
    Dim stat As Integer
    Dim ReturnVal As Boolean = False
    ' The buffer is handed to the driver again with this call's scan count before starting the
    ' transfer.
    stat = VBdaqAdcTransferSetBuffer(IHandle, garrScanBufferVB6, NumberOfScans, &H10)  ' Input  mask
    stat = VBdaqAdcTransferStart(IHandle) ' Start the transfer buffering mode Blocking
    stat = VBdaqAdcArm(IHandle)
    stat = VBdaqWaitForEvent(IHandle, DteAdcDone) ' Wait for ADC done event
    stat = VBdaqAdcTransferStop(IHandle) ' We are done now - stop the transfer
    stat = VBdaqAdcDisarm(IHandle)
    For scan = 0 To NumberOfScans - 1 ' Loop for all the rows in array
      For chan = 0 To UBound(garrReadChannels) ' Loop for all the data channels (Not counter)
        garrScanChannelVolts(chan + scan * (UBound(garrScanChannels) + 1)) = 0 ' Zero before any accumulating
        ChannelDatum = 0
        ' The data are interleaved by scan: each scan holds one sample per list entry. For
        ' example, with 4 entries, scan 2, channel 1 is index 1 + 2*4 = 9.
        ChannelArrayPos = chan + scan * (UBound(garrScanChannelList) + 1)
        ChannelDatum = ConvertIntegerToSingle(garrScanBufferVB6(ChannelArrayPos)) ' Datum is read value

        ' The same scaling as the reader applies. It reduces to count*20/65536 - 10, giving -10 V
        ' to just under +10 V.
        garrScanChannelVolts(chan + scan * (UBound(garrScanChannels) + 1)) = (10 / setup.IORefVolts) * _
        (ChannelDatum * (2 * setup.IORefVolts / 65536) - setup.IORefVolts)
      Next chan ' Next channel
    Next scan ' Next scan
    ReturnVal = 1
    Return ReturnVal
  End Function
 ''' <summary>
 ''' The caller must fill garrWaveForm from index 1 before calling. The function always returns
 ''' True, whether or not the driver calls succeed.
 ''' </summary>
 Public Function IOTechWaveFormStart(ByVal DACSpec As Integer, ByVal Frequency As Single, ByVal TriggerMethod As String) As Boolean
    'Start  the  wavefrom  output
    Dim Cntr As Integer = 0
    Dim ReturnVal As Boolean = False
    Dim Status As Integer = 0
    Dim WaveFreq As Integer
    ' garrWaveForm is treated as 1-based, so element 0 is not copied. For example, UBound 100
    ' copies elements 1..100 into 0..99. An upper bound of 0 leaves an empty array, and indexing
    ' its first element in VBdaqDacWaveSetBuffer then throws.
    ReDim garrWaveFormVB6(UBound(garrWaveForm) - 1)
    For Cntr = 1 To UBound(garrWaveForm)
      garrWaveFormVB6(Cntr - 1) = garrWaveForm(Cntr)
    Next Cntr
    ' This is Frequency times the sample count, rounded by CInt. For example, 100 samples
    ' (UBound 99) at Frequency 10 give 1000. The Immediate branch
    ' uses it as the wave frequency. The Synchronised branch passes it as the update count of the
    ' wave mode instead.
    WaveFreq = CInt(Frequency * (UBound(garrWaveFormVB6) + 1))
    Status = VBdaqDacSetOutputMode(IHandle, DaqTypeAnalogLocal, DACSpec, 1)
    ' The sample count passed is the full copied length, UBound+1.
    Status = VBdaqDacWaveSetBuffer(IHandle, DaqTypeAnalogLocal, DACSpec, garrWaveFormVB6, UBound(garrWaveFormVB6) + 1, 0)
    Status = VBdaqDacWaveSetUserWave(IHandle, DaqTypeAnalogLocal, DACSpec)
    ' The match is exact and case-sensitive. Any other string leaves the buffer and user wave
    ' loaded but the output unarmed, and the function still returns True.
    Select Case TriggerMethod
      Case "Immediate"
        Status = VBdaqDacWaveSetClockSource(IHandle, DaqTypeAnalogLocal, DACSpec, 4096)
        Status = VBdaqDacWaveSetFreq(IHandle, DaqTypeAnalogLocal, DACSpec, WaveFreq)
        Status = VBdaqDacWaveSetMode(IHandle, DaqTypeAnalogLocal, DACSpec, 2, 0)
        Status = VBdaqDacWaveSetTrig(IHandle, DaqTypeAnalogLocal, DACSpec, 0, 0)
        Status = VBdaqDacWaveArm(IHandle, DaqTypeAnalogLocal)
      Case "Synchronised"
        Status = VBdaqDacWaveSetClockSource(IHandle, DaqTypeAnalogLocal, DACSpec, 2)
        Status = VBdaqDacWaveSetMode(IHandle, DaqTypeAnalogLocal, DACSpec, 0, WaveFreq)
        Status = VBdaqDacWaveSetTrig(IHandle, DaqTypeAnalogLocal, DACSpec, 0, 0)
        Status = VBdaqDacWaveArm(IHandle, DaqTypeAnalogLocal)
    End Select

    ReturnVal = 1
    Return ReturnVal
  End Function
 Public Function IOTechWaveFormStop(ByVal DacSpec As Integer) As Boolean
    'Stop  the  wavefrom  output
    Dim ReturnVal As Boolean
    Dim Status As Integer = 0
    ' For some reason the COLD way to stop the waveform output is needed when the Actuator DB2-8 is
    ' being used
    ReturnVal = True
    ' The disarm call takes only the device type, with no channel number.
    Status = VBdaqDacWaveDisarm(IHandle, DaqTypeAnalogLocal)
    ' The output-mode call takes DacSpec minus 5 as its channel, while SetDAC takes DacSpec
    ' unchanged. IOTechInitialiseDIO applies the same minus-5 offset to Actuator.DACReferenceID.
    Status = VBdaqDacSetOutputMode(IHandle, DaqTypeAnalogLocal, DacSpec - 5, 0)
    Call SetDAC(DacSpec, 0)
    ReturnVal = True
    Return ReturnVal
  End Function
  Public Function IOTechStartCounter(ByVal CounterNumber As Integer) As Boolean
    'Initial  state  counter  stop  and  set  up
    Dim ReturnVal As Boolean = False
    ' The counter is cleared before it is switched on, so counting starts from the cleared value.
    ' Both option values are Integer constants passed as Single.
    Call VBdaqSetOption(IHandle, CounterNumber, 0, DcotCounterControl, DcovCounterManualClear)
    Call VBdaqSetOption(IHandle, CounterNumber, 0, DcotCounterControl, DcovCounterOn)
    ReturnVal = True
    Return ReturnVal
  End Function
  Public Function IOTechReadCounter(ByVal CounterNumber As Integer) As Integer
    'Read  the  current  content  of  the  counter
    'CounterNumber indicates which channel to read from the
    'daq card (see manual section 3-51 for channel/port assignments)
    Dim value As Integer = 0
    ' CounterNumber selects the counter on the P3 local 16-bit counter port. VBdaqIORead zeroes
    ' value before the call, so a read that sets nothing returns 0. The call's status is not
    ' checked.
    Call VBdaqIORead(IHandle, DiodtP3LocalCtr16, DiodpP3LocalCtr16, CounterNumber, DioepP3, value)
    Return value
  End Function
  Public Function IOTechStopCounter(ByVal CounterNumber As Integer) As Boolean
    'Initial Stop  state  counters
    Dim ReturnVal As Boolean = False
    Call VBdaqSetOption(IHandle, CounterNumber, 0, DcotCounterControl, DcovCounterOff)
    ReturnVal = True
    Return ReturnVal
  End Function
  ''' <summary>
  ''' Address is ByRef but is only compared, never changed.
  ''' </summary>
  Public Function IOTechDigitalIn(ByRef Address As Short) As Byte
    'Read  digital  input  byte  from  the  address  selected
    Dim ReturnVal As Byte
    Dim Status() As Byte
    ReDim Status(8)
    Dim value As Integer = 0
    Dim IOport As Integer = 0
    ReturnVal = 0
    ' Only PIO_B performs a read. PIO_A, PIO_C, PIO_DH, PIO_DL and any other address return 0,
    ' because value is never changed from its start value.
    Select Case Address
      Case PIO_A ' 26H
      Case PIO_B ' 27H
        IOport = VBdaqIORead(IHandle, DiodtLocal8255, Diodp8255B, 0, 1, value)
      Case PIO_C ' 25H
        ' Conditional case copied from DigitalOut for Port C writeback removal in performance interface
      Case PIO_DH, PIO_DL
        ' These conditions were causing an error to be set in the analog module since Port DH and DL lines were not exposed (removed) in
        '          the performance format interface. By executing all conditions, the only necessary input reads for MSD/Performance Interface are performed.
    End Select
    ' CByte throws OverflowException for a value outside 0..255 rather than truncating it. A port
    ' returning more than 8 bits would raise here.
    ReturnVal = CByte(value) 'won't drop byes
    Return ReturnVal
  End Function
 Public Function IOTechDigitalOut(ByRef Address As Short, ByVal OutValue As Byte) As Boolean
    'Write  digital  output  byte  to  address  selected
    Dim ReturnVal As Boolean
    Dim Status As Integer = 0
    ReturnVal = False
    Select Case Address
      Case PIO_A ' 26H
        Call VBdaqIOWrite(IHandle, DiodtLocal8255, Diodp8255A, 0, 1, CInt(OutValue))
        ' The shadow byte is updated after the write call. If that call raises, because daqErrnum
        ' is nonzero, the shadow keeps its previous value.
        mbytPortA = OutValue
      Case PIO_B ' 27H
      Case PIO_C ' 25H
        Call VBdaqIOWrite(IHandle, DiodtLocal8255, Diodp8255C, 0, 1, CInt(OutValue)) ' Write to C for Performance format
        mbytPortC = OutValue
      Case PIO_DL ' 01111011 Low Byte
        mbytPortDL = OutValue
        ' Port D is kept as one 16-bit shadow word, and each half write rewrites the whole word.
        ' For example, with &HC7FF held, writing DL=&H12 gives &HC712, and then writing DH=&H40
        ' gives &H4012. The untouched half always keeps its last written value.
        mwordPortD = mwordPortD And &HFF00 ' Clears Low Byte
        mwordPortD = mwordPortD Or OutValue
        ' The low-byte path writes 1 to port B of expansion port 2 before writing the merged word
        ' to port A. The high-byte path writes only the word.
        Status = VBdaqIOWrite(IHandle, DiodtLocal8255, Diodp8255B, 0, 2, 1)
        Status = VBdaqIOWrite(IHandle, DiodtLocal8255, Diodp8255A, 0, 2, mwordPortD)
      Case PIO_DH ' 11001000 High Byte
        mbytPortDH = OutValue
        mwordPortD = mwordPortD And &HFF ' Clears High Byte
        ' OutValue*256 moves the byte into the high half; 255 gives 65280 at most, which stays
        ' within Integer. The low half comes only from the shadow, so the shadow must match what
        ' the hardware last received.
        mwordPortD = mwordPortD Or (OutValue * 256)
        Status = VBdaqIOWrite(IHandle, DiodtLocal8255, Diodp8255A, 0, 2, mwordPortD)
    End Select
    ' This returns True for every address, including PIO_B and unknown addresses that write
    ' nothing, and whether or not the writes succeeded.
    ReturnVal = True


    Return ReturnVal
  End Function
  Public Function IOTechInitialiseDIO() As Boolean
    Dim ReturnVal As Boolean = False
    Dim Status As Integer = 0
    Dim Config As Integer = 0 ' CTL port to input
    mbytPortA = 0
    mbytPortB = 0
    mbytPortC = 0
    ' The three seeds must agree: &HC7 as the high byte and &HFF as the low byte make &HC7FF. Port
    ' D writes merge into mwordPortD. A mismatch here would send a different low or high half on
    ' the first single-byte write.
    mbytPortDH = &HC7
    mbytPortDL = &HFF
    mwordPortD = &HC7FF
    ' The configuration is read from the driver first and then written to the 8255 control port.
    ' This must come before the data writes to ports A and C below.
    Status = VBdaqIOGet8255Conf(IHandle, 0, 1, 0, 0, Config)
    Status = VBdaqIOWrite(IHandle, DiodtLocal8255, Diodp8255IR, 0, 1, Config)
    ' This is a prefix match on the first three characters, so any brand starting with "DB2"
    ' qualifies, and only for the UMIS application.
    If Mid(setup.IOBrand, 1, 3) = "DB2" And setup.SoftwareApplication = "UMIS" Then
      Status = VBdaqIOWrite(IHandle, DiodtLocal8255, Diodp8255B, 0, 2, &H1)
    End If
    ' The channel passed is Actuator.DACReferenceID minus 5, the same offset IOTechWaveFormStop
    ' applies to its DacSpec.
    Status = VBdaqDacSetOutputMode(IHandle, DaqTypeAnalogLocal, CInt(Actuator.DACReferenceID - 5), DacsOutputDisable)
    ' Counters 0 and 1 get identical cascade, edge and mode options. These calls discard their
    ' results and do not change Status.
    Call VBdaqSetOption(IHandle, 0, 0, DcotCounterCascade, DcovCounterClearOnRead)
    Call VBdaqSetOption(IHandle, 0, 0, DcotCounterEdge, DcovCounterRisingEdge)
    Call VBdaqSetOption(IHandle, 0, 0, DcotCounterMode, DcovCounterTotalize)
    Call VBdaqSetOption(IHandle, 1, 0, DcotCounterCascade, DcovCounterClearOnRead)
    Call VBdaqSetOption(IHandle, 1, 0, DcotCounterEdge, DcovCounterRisingEdge)
    Call VBdaqSetOption(IHandle, 1, 0, DcotCounterMode, DcovCounterTotalize)
    ' The counter setup calls above discard their results. Status therefore holds only the result
    ' of the last assignment, the DAC output-mode call. That single result decides whether the
    ' port defaults below are written.
    If Status = 0 Then ' then ok
      ' The seeded shadow values are written back through IOTechDigitalOut, so hardware and
      ' shadows start out equal.
      Call IOTechDigitalOut(PIO_A, mbytPortA)
      Call IOTechDigitalOut(PIO_C, mbytPortC)
      If setup.SoftwareApplication = "UMIS" Then
        If setup.IOBrand <> "DB1000" Then
          ' The high byte is written before the low byte. Both end up in port A of expansion port
          ' 2 as the merged &HC7FF word, and the low-byte write also sets port B there.
          Call IOTechDigitalOut(PIO_DH, mbytPortDH)
          Call IOTechDigitalOut(PIO_DL, mbytPortDL)
        End If
      End If
    End If
    ReturnVal = True
    Return ReturnVal
  End Function
 ''' <summary>
 ''' Always returns True. Driver status codes are kept in Status but not checked.
 ''' </summary>
 Public Function IOTechSetDAC(ByVal DACSpec As Integer, ByVal Volts As Single) As Boolean
    'Voltage  value  to  output  on  given  DAC
    Dim ReturnVal As Boolean = False
    Dim Status As Integer = 0 ' Hex converted Integer
    Dim DACVolts As Short 'Bipolar Voltage
    Dim DACBinary As Short
    Dim BinaryLength As Short

    ' This maps -IORefVolts..+IORefVolts onto -32768..32767. With IORefVolts 10, -10 V gives
    ' -32768, +10 V gives 32767, and +5 V gives 16383.25, which rounds to 16383. At 0 V the result
    ' is -0.5, and CShort rounds half to even, giving 0. Volts beyond the range by more than about
    ' half a step overflow the Short, and CShort then throws OverflowException.
    DACVolts = CShort(65535 * ((Volts + setup.IORefVolts) / (2 * setup.IORefVolts)) - 32768)
    BinaryLength = 16
    DACBinary = ConvertShortToVBUnsigned(DACVolts, BinaryLength)
    ' The output mode is set to voltage on every call, before the write, so a DAC left in waveform
    ' mode by IOTechWaveFormStart outputs the static value.
    Status = VBdaqDacSetOutputMode(IHandle, DaqTypeAnalogLocal, DACSpec, DdomVoltage)
    Status = VBdaqDacWt(IHandle, DaqTypeAnalogLocal, DACSpec, DACBinary)
    ReturnVal = True
    Return ReturnVal
  End Function
 ''' <summary>
 ''' This returns the handle from the driver, not an error code. The error status goes to daqErrno.
 ''' </summary>
 Function VBdaqOpen(ByVal daqName As String) As Integer
    ' Opens the Daq System with the supplied name
    'Declare Daq2000 device type, use Variant to pass daq2000 subtype
    'Copied from Data Translation code
    Dim Status As Integer
    ' The raw driver call is used here, so daqErrnum is not changed by opening.
    Status = BdaqSetDefaultErrorHandler(0)

    VBdaqOpen = BdaqOpen(daqName)
    ' The last-error query uses the handle just returned, which is negative when the open failed.
    Status = BdaqGetLastError(VBdaqOpen, daqErrno)
    ' A wrapper raises a runtime error only when the driver returns nonzero and daqErrnum is
    ' nonzero as well. daqErrnum is set only through VBdaqSetDefaultErrorHandler or
    ' VBdaqSetErrorHandler. Until then every wrapper just returns the driver code and leaves it in
    ' daqErrno. The same test follows every driver call below.
    If daqErrno <> 0 And daqErrnum <> 0 Then
      ' The number raised is daqErrnum, the handler value, not the driver's code. The driver's
      ' code is still in daqErrno when the error reaches the caller.
      Error daqErrnum
    End If
  End Function
  Function VBdaqClose(ByVal handle As Integer) As Integer
    ' Closes the Daq device
    'Copied from Data Translation code

    daqErrno = BdaqClose(handle)
    If daqErrno <> 0 And daqErrnum <> 0 Then
      Error daqErrnum
    End If
    VBdaqClose = daqErrno
  End Function
  Function VBdaqSetDefaultErrorHandler(ByVal handler As Integer) As Integer
    'not used in Bdaq (this is handled internally to the api
    'Copied from Data Translation code

    ' Not supported - daqx.dll handles errors internally
    daqErrno = DerrNoError
    ' Storing a nonzero handler value here switches every wrapper from returning codes to raising
    ' daqErrnum. Storing 0 switches it back. The function always returns DerrNoError.
    daqErrnum = handler  ' If errors then raise an exception here.
    VBdaqSetDefaultErrorHandler = daqErrno
  End Function
 Function VBdaqSetErrorHandler(ByVal handle As Integer, ByVal handler As Integer) As Integer
    'not used in Bdaq (this is handled internally to the api
    'Copied from Data Translation code

    ' Not supported - daqx.dll handles errors internally
    daqErrno = DerrNoError
    ' The handle is ignored. The handler value becomes the module-wide daqErrnum, the same effect
    ' as VBdaqSetDefaultErrorHandler.
    daqErrnum = handler  ' If errors do not occur then handler is valid (if invalid then it should throw an exception)
    VBdaqSetErrorHandler = daqErrno
  End Function
 Function VBdaqProcessError(ByVal handle As Integer, ByVal errCode As Integer) As Integer
    'not used in Bdaq (this is handled internally to the api
    'Copied from Data Translation code

    ' This function does not process error codes
    'Call BdaqGetLastError as the current error status
    daqErrno = BdaqProcessError(handle, errCode)
    If daqErrno <> 0 And daqErrnum <> 0 Then
      Error daqErrnum
    End If
    VBdaqProcessError = daqErrno
  End Function
 Function VBdaqGetLastError(ByVal handle As Integer, ByRef errCode As Integer) As Integer
    ' Returns the current error status for the Daq device associated with the handle
    'Copied from Data Translation code

    errCode = 0

    ' call the BdaqGetError Function, set ErrorType
    daqErrno = BdaqGetLastError(handle, errCode)

    ' errCode receives the driver's last error. The return value is the status of the query call
    ' itself.
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum

    VBdaqGetLastError = daqErrno
  End Function
  Sub VBdaqDefaultErrorHandler(ByVal handle As Integer, ByVal errCode As Integer)
    'not use
    'Copied from Data Translation code
    daqErrno = DerrNoError
    'If errors occur then throw the exception here, if not occur then errCode need to be valid
    If errCode <> 0 And daqErrnum <> 0 Then
      ' Unlike the other wrappers, this raises errCode itself, and only when daqErrnum is nonzero.
      Error errCode
    End If
  End Sub
  Function VBdaqFormatError(ByVal errValue As Integer, ByRef errString As String) As Integer
    'howcome the word " Data Translation Error: "

    Dim buf(255) As Byte
    Dim by As Object
    errString = ""
    ' The return value is the driver's status for the formatting call, not the error number being
    ' formatted.
    VBdaqFormatError = BdaqFormatError(errValue, buf(0))
    ' The buffer is 256 bytes and text ends at the first zero byte. If none is found, all 256
    ' bytes are used. A call that writes nothing leaves the buffer zeroed and errString empty.
    ' Each byte is turned into a character by Chr, using the system code page.
    For Each by In buf
      If by = 0 Then
        Exit For
      End If
      errString = errString & Chr(by)
    Next by
  End Function
  Function VBdaqSetTimeout(ByVal handle As Integer, ByVal mSecTimeout As Integer) As Integer
    daqErrno = BdaqSetTimeout(handle, mSecTimeout)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqSetTimeout = daqErrno
  End Function
 Function VBdaqWaitForEvent(ByVal handle As Integer, ByVal daqEvent As Integer) As Integer
 
    daqErrno = BdaqWaitForEvent(handle, daqEvent)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqWaitForEvent = daqErrno
  End Function
 ''' <summary>
 ''' The wrapper's array parameters are ByRef, but the arrays themselves are not replaced. The
 ''' driver may write event results into eventSet through the element passed.
 ''' </summary>
 Function VBdaqWaitForEvents(ByRef handles_Renamed() As Integer, ByRef events() As Integer, ByVal eventCount As Integer, ByRef eventSet() As Integer, ByVal waitMode As Integer) As Integer
    ' Not Supported - Waits until an event occurs
    'Copied from Data translation vb6 code
    Dim hindex As Integer
    Dim eindex As Integer
    Dim sindex As Integer
    hindex = LBound(handles_Renamed)
    eindex = LBound(events)
    sindex = LBound(eventSet)
    ' As with the other array wrappers, the first element of each array is passed by reference and
    ' eventCount sets how many entries are used. Each array must hold at least that many.
    daqErrno = BdaqWaitForEvents(handles_Renamed(hindex), events(eindex), eventCount, eventSet(sindex), waitMode)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqWaitForEvents = daqErrno
  End Function
 ''' <summary>
 ''' optionValue is a Single, so the Integer option constants passed by callers are converted to
 ''' Single here.
 ''' </summary>
 Function VBdaqSetOption(ByVal handle As Integer, ByVal chan As Integer, ByVal flags As Integer, ByVal optionType As Integer, ByVal optionValue As Single) As Integer
    ' allows the setting of channel and device options.
    'Copied from Data Translation VB6 code
    daqErrno = BdaqSetOption(handle, chan, flags, optionType, optionValue)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqSetOption = daqErrno
  End Function
  'Modified to accept integer values for channels and Gains to work directly with daqX
  Function VBdaqAdcSetScan(ByVal handle As Integer, ByRef channels() As Integer, ByRef Gains() As Integer, ByRef flags() As Integer, ByVal CHANCOUNT As Integer) As Integer
    Dim cindex As Integer
    Dim gindex As Integer
    Dim findex As Integer
    cindex = LBound(channels)
    gindex = LBound(Gains)
    findex = LBound(flags)
    ' The driver gets the element at LBound by reference, and CHANCOUNT, not the array lengths,
    ' says how many entries it reads. All three arrays must hold at least CHANCOUNT elements. An
    ' empty array throws on the index, and a Nothing array throws in LBound.
    daqErrno = BdaqAdcSetScan(handle, channels(cindex), Gains(gindex), flags(findex), CHANCOUNT)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetScan = daqErrno
  End Function
 Function VBdaqAdcGetScan(ByVal handle As Integer, ByRef channels() As Integer, ByRef Gains() As Integer, ByRef flags() As Integer, ByRef CHANCOUNT As Integer) As Integer
    ' Gets the parameters of the scan list SetAds() - NOT suppported
    'Copied from Data Translation VB6 code

    Dim cindex As Integer
    Dim gindex As Integer
    Dim findex As Integer
    cindex = LBound(channels)
    gindex = LBound(Gains)
    findex = LBound(flags)
    CHANCOUNT = 0
    daqErrno = BdaqAdcGetScan(handle, channels(cindex), Gains(gindex), flags(findex), CHANCOUNT)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcGetScan = daqErrno
  End Function
 Function VBdaqAdcSetTrig(ByVal handle As Integer, ByVal triggerSource As Integer, ByVal rising As Integer, ByVal level As Short, ByVal hysteresis As Short, ByVal channel As Integer) As Integer
    ' Sets the level at which the trigger occurs and the channel that will be used for triggering.
    'Copied from Data Translation VB6 code

    daqErrno = BdaqAdcSetTrig(handle, triggerSource, Math.Abs(rising), level, hysteresis, channel)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetTrig = daqErrno
  End Function
  Function VBdaqSetTriggerEvent(ByVal handle As Integer, ByVal trigSource As Integer, ByVal trigSensitivity As Integer, ByVal channel As Integer, ByVal gainCode As Integer, ByVal flags As Integer, ByVal channelType As Integer, ByVal level As Single, ByVal variance As Single, ByVal trigEvent As Integer) As Integer
    ' Sets the trigger mode
    'Copied from Data Translation VB6 code

    daqErrno = BdaqSetTriggerEvent(handle, trigSource, trigSensitivity, channel, gainCode, flags, channelType, level, variance, trigEvent)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqSetTriggerEvent = daqErrno
  End Function
 Function VBdaqAdcSetTrigEnhanced(ByVal handle As Integer, ByRef triggerSources() As Integer, ByRef Gains() As Integer, ByRef adcRanges() As Integer, ByRef trigSense() As Integer, ByRef levels() As Single, ByRef hysteresis() As Single, ByRef chan() As Integer, ByRef CHANCOUNT As Integer, ByRef opStr As String) As Integer
    ' Sets trigger mode and the level at which the enhanced trigger occurs on the specified channel.
    'Copied from Data Translation VB6 code

    Dim tsindex As Integer
    Dim gindex As Integer
    Dim raindex As Integer
    Dim tindex As Integer
    Dim lindex As Integer
    Dim hindex As Integer
    Dim ctindex As Integer
    ' Only the first character of opStr is passed, as its character code. An empty opStr makes Asc
    ' throw ArgumentException before the driver is called. opByte is module-level, so the code
    ' stays there after the call.
    opByte = Asc(Left(opStr, 1))
    tsindex = LBound(triggerSources)
    gindex = LBound(Gains)
    raindex = LBound(adcRanges)
    tindex = LBound(trigSense)
    lindex = LBound(levels)
    hindex = LBound(hysteresis)
    ctindex = LBound(chan)
    daqErrno = BdaqAdcSetTrigEnhanced(handle, triggerSources(tsindex), Gains(gindex), adcRanges(raindex), trigSense(tindex), levels(lindex), hysteresis(hindex), chan(ctindex), CHANCOUNT, opByte)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetTrigEnhanced = daqErrno
  End Function
  Function VBdaqAdcSoftTrig(ByVal handle As Integer) As Integer
    ' Starts the A/D scan

    daqErrno = BdaqAdcSoftTrig(handle)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSoftTrig = daqErrno
  End Function
  Function VBdaqAdcSetRate(ByVal handle As Integer, ByVal mode As Integer, ByVal AcqState As Integer, ByVal regRate As Single, ByRef actualRate As Single) As Integer
    ' Selects the period or frequency at which A/D samples are taken

    daqErrno = BdaqAdcSetRate(handle, mode, AcqState, regRate, actualRate)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetRate = daqErrno
  End Function
  Function VBdaqAdcSetFreq(ByVal handle As Integer, ByVal Freq As Single) As Integer

    daqErrno = BdaqAdcSetFreq(handle, Freq)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetFreq = daqErrno
  End Function
 Function VBdaqAdcGetFreq(ByVal handle As Integer, ByRef Freq As Single) As Integer
    ' Gets the period or frequency at which A/D samples are taken, was change to BdaqAdcGetFreq
    'Copied from Data Translation VB code

    Freq = 0
    ' Freq is zeroed first, so a failed query reports 0.
    daqErrno = BdaqAdcGetFreq(handle, Freq)
    If (daqErrno <> 0) And (daqErrnum <> 0) Then
      Error daqErrnum
    End If
    VBdaqAdcGetFreq = daqErrno
  End Function
  Function VBdaqAdcSetClockSource(ByVal handle As Integer, ByVal clockSource As Integer) As Integer
    ' Sets the clock bource for the A/D
    'Copied from Data Translation VB code

    daqErrno = BdaqAdcSetClockSource(handle, clockSource)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetClockSource = daqErrno
  End Function
 Function VBdaqAdcSetAcq(ByVal handle As Integer, ByVal mode As Integer, ByVal preTrigCount As Integer, ByVal postTrigCount As Integer) As Integer
    ' Sets the number of A/D samples transferred to the Cpu's memory

    daqErrno = BdaqAdcSetAcq(handle, mode, preTrigCount, postTrigCount)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetAcq = daqErrno
  End Function
 Function VBdaqAdcSetDiskFile(ByVal handle As Integer, ByVal FileName As String, ByVal openMode As Integer, ByVal PREWRITE As Integer) As Integer
    ' Not supported
    'Copied from Data Translation VB code

    daqErrno = BdaqAdcSetDiskFile(handle, FileName, openMode, PREWRITE)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcSetDiskFile = daqErrno
  End Function
 Function VBdaqAdcArm(ByVal handle As Integer) As Integer
    ' Sets up the Trigger to sense the desired trigger event

    daqErrno = BdaqAdcArm(handle)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcArm = daqErrno
  End Function
  Function VBdaqAdcDisarm(ByVal handle As Integer) As Integer
    ' Removes the Trigger

    daqErrno = BdaqAdcDisarm(handle)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcDisarm = daqErrno
  End Function
  Function VBdaqAdcTransferBufData(ByVal handle As Integer, ByRef buf() As Short, ByVal ScanCount As Integer, ByVal transferMask As Integer, ByRef retCount As Integer) As Integer
    ' Not supported
    'Copied from Data Translation VB code

    Dim bufindex As Integer
    bufindex = LBound(buf)
    daqErrno = BdaqAdcTransferBufData(handle, buf(bufindex), ScanCount, transferMask, retCount)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcTransferBufData = daqErrno
  End Function
 ''' <summary>
 ''' ScanCount is a number of scans, not of array elements. The buffer must hold ScanCount times the
 ''' scan-list length Shorts. For example, a 20-entry read list with 2 scans needs 40 elements,
 ''' which is how garrReadBufferVB6 is sized.
 ''' </summary>
 Function VBdaqAdcTransferSetBuffer(ByVal handle As Integer, ByRef buf() As Short, ByVal ScanCount As Integer, ByVal transferMask As Integer) As Integer
    ' Lets the user specify the buffer for collecting A/D data.
    'Copied from Data Translation VB code

    Dim bufindex As Integer
    bufindex = LBound(buf)
    daqErrno = BdaqAdcTransferSetBuffer(handle, buf(bufindex), ScanCount, transferMask)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcTransferSetBuffer = daqErrno
  End Function
 Function VBdaqAdcTransferStart(ByVal handle As Integer) As Integer
    ' Transfers the data from the FIFO to the buffer set by SetADC_trans_buffer.

    daqErrno = BdaqAdcTransferStart(handle)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcTransferStart = daqErrno
  End Function
 Function VBdaqAdcTransferGetStat(ByVal handle As Integer, ByRef active As Integer, ByRef retCount As Integer) As Integer
    ' Gets status of an A/D block transfer
    'Copied from Data Translation VB code

    daqErrno = BdaqAdcTransferGetStat(handle, active, retCount)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcTransferGetStat = daqErrno
  End Function
 Function VBdaqAdcTransferStop(ByVal handle As Integer) As Integer
    ' Not supported
    'Copied from Data Translation VB code

    daqErrno = BdaqAdcTransferStop(handle)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqAdcTransferStop = daqErrno
  End Function
  Function VBdaqDacSetOutputMode(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal outputMode As Integer) As Integer
    ' Set or query DAC output to normal mode
    'Copied from Data Translation VB code
    daqErrno = BdaqDacSetOutputMode(handle, deviceType, chan, outputMode)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacSetOutputMode = daqErrno
  End Function
  Function VBdaqDacWt(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal dataVal As Short) As Integer
    ' Writes a user specified value to the D/A
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWt(handle, deviceType, chan, dataVal)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWt = daqErrno
  End Function
  Function VBdaqDacWtMany(ByVal handle As Integer, ByRef deviceTypes() As Integer, ByRef Chans() As Integer, ByRef dataVals() As Short, ByVal count As Integer) As Integer
    ' Not supported
    'Copied from Data Translation VB code
    Dim dtindex As Integer
    Dim chindex As Integer
    Dim dvindex As Integer
    dtindex = LBound(deviceTypes)
    chindex = LBound(Chans)
    dvindex = LBound(dataVals)
    daqErrno = BdaqDacWtMany(handle, deviceTypes(dtindex), Chans(chindex), dataVals(dvindex), count)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWtMany = daqErrno
  End Function
 Function VBdaqDacWaveSetTrig(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal triggerSource As Integer, ByVal rising As Integer) As Integer
    ' Sets the trigger souce and the edge used for triggering
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWaveSetTrig(handle, deviceType, chan, triggerSource, Math.Abs(rising))
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetTrig = daqErrno
  End Function
 Function VBdaqDacWaveSoftTrig(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer
    ' Simulates the trigger event to start D/A waveform generation
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWaveSoftTrig(handle, deviceType, chan)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSoftTrig = daqErrno
  End Function
 Function VBdaqDacWaveSetClockSource(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal clockSource As Integer) As Integer
    ' Indicates the source clock (analog timer or external clock) to be used for clocking samples out
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWaveSetClockSource(handle, deviceType, chan, clockSource)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetClockSource = daqErrno
  End Function
  Function VBdaqDacWaveSetFreq(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal Freq As Single) As Integer
    ' Sets the frequency at which D/A samples are transferred
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWaveSetFreq(handle, deviceType, chan, Freq)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetFreq = daqErrno
  End Function
 Function VBdaqDacWaveGetFreq(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByRef Freq As Single) As Integer
    ' Gets the frequency of waveform generation set by SetDacWave_freq
    'Copied from Data Translation VB code

    Freq = 0
    ' Freq is zeroed first, so a failed query reports 0.
    daqErrno = BdaqDacWaveGetFreq(handle, deviceType, chan, Freq)
    If (daqErrno <> 0) And (daqErrnum <> 0) Then
      Error daqErrnum
    End If
    VBdaqDacWaveGetFreq = daqErrno
  End Function
 Function VBdaqDacWaveSetMode(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal mode As Integer, ByVal updateCount As Integer) As Integer
    ' Sets the mode of D/A waveform generation
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWaveSetMode(handle, deviceType, chan, mode, updateCount)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetMode = daqErrno
  End Function
 Function VBdaqDacWaveSetDiskFile(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal FileName As String, ByVal numUpdateCycles As Integer, ByVal offsetBytes As Integer, ByVal offsetUpdateCycles As Integer, ByVal dataFormat As Integer) As Integer
    ' Sets the datasource to a disk file and does the initial load of data from the disk file.
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWaveSetDiskFile(handle, deviceType, chan, FileName, numUpdateCycles, offsetBytes, offsetUpdateCycles, dataFormat)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetDiskFile = daqErrno
  End Function
  Function VBdaqDacWaveSetPredefWave(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByVal waveType As Integer, ByVal AMPLITUDE As Integer, ByVal offset As Integer, ByVal dutycycle As Integer, ByVal phaseShift As Integer) As Integer
    ' Computes data for a pre-defined waveform of type waveType,amplitude and stores it in a buffer .
    'Copied from Data Translation VB code

    daqErrno = BdaqDacWaveSetPredefWave(handle, deviceType, chan, waveType, AMPLITUDE, offset, dutycycle, phaseShift)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetPredefWave = daqErrno
  End Function
 Function VBdaqDacWaveSetUserWave(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer
    ' Sets the data source in the D/A buffer as user memory

    daqErrno = BdaqDacWaveSetUserWave(handle, deviceType, chan)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetUserWave = daqErrno
  End Function
  Function VBdaqDacWaveSetBuffer(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByRef buf() As Short, ByVal ScanCount As Integer, ByVal transferMask As Integer) As Integer
    ' Sets the buffer from which the frames of data will be output to the D/A.
    'Copied from Data Translation VB code

    Dim bufindex As Integer
    bufindex = LBound(buf)
    daqErrno = BdaqDacWaveSetBuffer(handle, deviceType, chan, buf(bufindex), ScanCount, transferMask)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveSetBuffer = daqErrno
  End Function
 Function VBdaqDacWaveArm(ByVal handle As Integer, ByVal deviceType As Integer) As Integer
    ' Arms D/A waveform generation

    daqErrno = BdaqDacWaveArm(handle, deviceType)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveArm = daqErrno
  End Function
  Function VBdaqDacWaveDisarm(ByVal handle As Integer, ByVal deviceType As Integer) As Integer
    ' Disables the trigger and sets D/A waveform generation to static output

    daqErrno = BdaqDacWaveDisarm(handle, deviceType)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacWaveDisarm = daqErrno
  End Function
  Function VBdaqDacTransferStart(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer
    ' Not supported
    'Copied from Data Translation VB code

    daqErrno = BdaqDacTransferStart(handle, deviceType, chan)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacTransferStart = daqErrno
  End Function
 Function VBdaqDacTransferGetStat(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer, ByRef active As Integer, ByRef retCount As Integer) As Integer
    ' Not supported
    'Copied from Data Translation VB code

    active = 0
    retCount = 0
    daqErrno = BdaqDacTransferGetStat(handle, deviceType, chan, active, retCount)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacTransferGetStat = daqErrno
  End Function
 Function VBdaqDacTransferStop(ByVal handle As Integer, ByVal deviceType As Integer, ByVal chan As Integer) As Integer
    ' Not supported
    'Copied from Data Translation VB code

    daqErrno = BdaqDacTransferStop(handle, deviceType, chan)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqDacTransferStop = daqErrno
  End Function
  Function VBdaqIOReadBit(ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByVal bitNum As Integer, ByRef bitValue As Integer) As Integer
    ' Reads the value of a digital input bit
    'Copied from Data Translation VB code

    bitValue = 0
    daqErrno = BdaqIOReadBit(handle, devType, devPort, whichDevice, whichExpPort, bitNum, bitValue)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqIOReadBit = daqErrno
  End Function
 Function VBdaqIORead(ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByRef value As Integer) As Integer
    ' Reads the value applied to a digital port
    'Copied from Data Translation VB code

    value = 0
    ' value is zeroed first, so a call that sets nothing reports 0.
    daqErrno = BdaqIORead(handle, devType, devPort, whichDevice, whichExpPort, value)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqIORead = daqErrno
  End Function
  Function VBdaqIOWriteBit(ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByVal bitNum As Integer, ByVal bitValue As Integer) As Integer
    ' Writes the value to a digital input bit
    'Copied from Data Translation VB code

    daqErrno = BdaqIOWriteBit(handle, devType, devPort, whichDevice, whichExpPort, bitNum, Math.Abs(bitValue))
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqIOWriteBit = daqErrno
  End Function
  Function VBdaqIOWrite(ByVal handle As Integer, ByVal devType As Integer, ByVal devPort As Integer, ByVal whichDevice As Integer, ByVal whichExpPort As Integer, ByVal value As Integer) As Integer
    ' Writes the value to a digital port
    'Copied from Data Translation VB code

    daqErrno = BdaqIOWrite(handle, devType, devPort, whichDevice, whichExpPort, value)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqIOWrite = daqErrno
  End Function
  Function VBdaqIOGet8255Conf(ByVal handle As Integer, ByVal portA As Integer, ByVal portB As Integer, ByVal portCHigh As Integer, ByVal portCLow As Integer, ByRef config As Integer) As Integer
    ' Gets the 8255 configuration
    'Copied from Data Translation VB code

    config = 0

    ' Each port argument goes through Math.Abs, so True (-1) and 1 reach the driver as the same
    ' value.
    daqErrno = BdaqIOGet8255Conf(handle, Math.Abs(portA), Math.Abs(portB), Math.Abs(portCHigh), Math.Abs(portCLow), config)
    If daqErrno <> 0 And daqErrnum <> 0 Then Error daqErrnum
    VBdaqIOGet8255Conf = daqErrno
  End Function
End Module
