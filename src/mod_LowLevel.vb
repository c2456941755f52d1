Module mod_LowLevel

    ''' <summary>
    ''' Sizes every acquisition buffer from the channel lists and scan counts, so call it again
    ''' whenever IONumberOfReadScans, IONumberOfScanScans or ScanOptionFiltered change. Worked: 16
    ''' read channels and 10 read scans give garrReadChannelVolts 160 elements (0..159); 2 scan
    ''' channels and 500 scan scans give 1000 elements, with force and depth interleaved.
    ''' garrWaveForm must already be dimensioned, because its upper bound sizes the waveform arrays.
    ''' ReDim without Preserve discards the earlier contents of every array here.
    ''' </summary>
    Public Sub InterfaceSettingsDefine()

        ReDim garrLayout(5, 0)
        ReDim garrReadData(30, 0)
        ReDim garrAreaFunction(5, 0)

        'If simulation is being used define a fixed list of channels, otherwise set channels according to test settings
        'For simulation just assume that 16 read channels and 2 scan (waveform) channels are being used
        ReDim garrReadChannels(0 To 15)   'Need 16 elements even for simulation as there are 16 channels recorded

        garrReadChannels(0) = ADC_CH0
        garrReadChannels(1) = ADC_CH1
        garrReadChannels(2) = ADC_CH2
        garrReadChannels(3) = ADC_CH3
        garrReadChannels(4) = ADC_CH4
        garrReadChannels(5) = ADC_CH5
        garrReadChannels(6) = ADC_CH6
        garrReadChannels(7) = ADC_CH7
        garrReadChannels(8) = ADC_CH8
        garrReadChannels(9) = ADC_CH9
        garrReadChannels(10) = ADC_CH10
        garrReadChannels(11) = ADC_CH11
        garrReadChannels(12) = ADC_CH12
        garrReadChannels(13) = ADC_CH13
        garrReadChannels(14) = ADC_CH14
        garrReadChannels(15) = ADC_CH15

        'There are 2 ScanChannels - for test i.e. Force and depth control, if filtered force data is used then get filtered values from
        'Scan channels.
        ReDim garrScanChannels(1)   '0 1
        ' ProcessScanVoltages reads this flag again to pick the zero offsets and whether to
        ' invert, so it must not change between this call and scan processing.
        If Setup.ScanOptionFiltered = True Then  'do we use filtered data for oscillating tests and rheology?
            'Yes
            garrScanChannels(0) = ForceSensor.ChannelFiltered
            garrScanChannels(1) = DepthSensor.ChannelFiltered
        Else
            'No
            garrScanChannels(0) = ForceSensor.ChannelUnfiltered
            garrScanChannels(1) = DepthSensor.ChannelUnfiltered
        End If

        'Adjust Read channel dimensions to cope with number of channels selected
        ReDim garrReadChannelList(UBound(garrReadChannels))
        'Adjust list channel dimensions to cope with number of channels selected
        ReDim garrScanChannelList(UBound(garrScanChannels))
        'Adjust converted read voltages array
        ReDim garrReadChannelVolts(((UBound(garrReadChannels) + 1) * Setup.IONumberOfReadScans) - 1)  ' multiply by  number of channels by number of reading scans
        'Adjust scan channel volts array
        ReDim garrScanChannelVolts(((UBound(garrScanChannels) + 1) * Setup.IONumberOfScanScans) - 1)  'Multiply by number of scan channels by number of scan scans in buffer
        'Adjust wave form array
        ReDim garrWaveFormVB6(UBound(garrWaveForm) - 1)
        'Adjust read gain array
        ReDim garrReadGains(UBound(garrReadChannelList))
        'Adjust read flag array
        ReDim garrReadFlags(UBound(garrReadChannelList))
        'Adjust scan buffer array
        ReDim garrScanBufferVB6(((UBound(garrScanChannels) + 1) * Setup.IONumberOfScanScans) - 1)
        'Adjust scan gain array
        ReDim garrScanGains(UBound(garrScanChannelList))
        'Adjust scan flag array
        ReDim garrScanFlags(UBound(garrScanChannelList))

        'Used for VB9 driver
        ReDim garrWaveFormVB9(UBound(garrWaveForm) - 1)
        'Adjust read buffer array
        ReDim garrReadBufferVB9(UBound(garrReadChannels), Setup.IONumberOfReadScans - 1)
        'Adjust scan buffer array
        ReDim garrScanBufferVB9(UBound(garrScanChannels), Setup.IONumberOfScanScans - 1)

    End Sub

    Public Function OpenIOInterface() As Boolean
        'Sets up interface

        OpenIOInterface = False
        ' When the interface is already initialised the card is not touched and True is returned.
        ' This function does not set IOIsInitialised itself.
        Select Case Setup.IOIsInitialised
            Case False  'Do not initialize more than once unless called from SysCalibration
                Select Case Setup.IOBrand
                    Case "DB2000", "DB2000/5", "DB2000/10", "DB2001", "DB1000"
                        If IOTechOpen() = True Then
                            If InitialiseDIO() = True Then
                                InitialiseAIReaderChannels()
                                InitialiseAIReader()
                                InitialiseAIScannerChannels()
                                OpenIOInterface = True
                            End If
                            If Setup.SoftwareApplication = "UMIS" Then
                                Call SetReedSwitches("ON")
                            End If
                        Else
                            'Fail
                        End If
                    Case "NI6221"
                        If NIDaqMXOpen() = True Then
                            Dim Result As Boolean
                            Try
                                Result = InitialiseDIO()
                                If Result = True Then
                                    InitialiseAIReaderChannels()
                                    InitialiseAIReader()
                                    InitialiseAIScannerChannels()
                                    OpenIOInterface = True
                                End If
                            Catch e As Exception
                                ' Any exception from the NI setup calls is caught and reported
                                ' only as False.
                                OpenIOInterface = False
                            End Try
                        Else
                            'Fail
                        End If
                    Case "(None)"
                        OpenIOInterface = True
                    ' An unknown brand is reported to the user and logged, and the function
                    ' returns False.
                    Case Else
                        DisplayMessage("ADC: " & Setup.IOBrand & " not supported", 0, "Hardware error")
                        LogActivity("ADC invalid: " & Setup.IOBrand, False, False, False, Color.Red)
                End Select
            Case True
                OpenIOInterface = True
        End Select

    End Function

    ''' <summary>
    ''' WithExit is passed only to the NI driver. "(None)" and unknown brands return False, and
    ''' IOIsInitialised is not cleared here.
    ''' </summary>
    Public Function CloseIOInterface(ByVal WithExit) As Boolean


        CloseIOInterface = False
        Select Case Setup.IOBrand
            Case "DB2000", "DB2001", "DB1000", "DB2000/10", "DB2000/5"
                'Closes interface
                If Setup.IOIsInitialised Then
                    Call IOTechClose()
                End If
                CloseIOInterface = True
            Case "NI6221"
                'Closes interface
                If Setup.IOIsInitialised Then
                    Call NIDaqMXClose(WithExit)
                End If
                CloseIOInterface = True
        End Select


    End Function

    Public Function InitialiseAIReaderChannels() As Boolean

        InitialiseAIReaderChannels = False
        Select Case Setup.IOBrand
            Case "DB2000", "DB2000/5", "DB2000/10", "DB2001", "DB1000"
                InitialiseAIReaderChannels = IOTechInitialiseAIReaderChannels()
            Case "NI6221"
                InitialiseAIReaderChannels = NIDaqMXInitialiseAIReaderChannels()
            Case Else
                InitialiseAIReaderChannels = False
        End Select


    End Function

    Public Function InitialiseAIReader() As Boolean

        InitialiseAIReader = False
        Select Case Setup.IOBrand
            Case "DB2000", "DB2000/5", "DB2000/10", "DB2001", "DB1000"
                InitialiseAIReader = IOTechInitialiseAIReader()
            Case "NI6221"
                InitialiseAIReader = NIDaqMXInitialiseAIReader()
        End Select


    End Function

    Public Function AcquireReadChannels() As Boolean


        AcquireReadChannels = False
        ' Without hardware the function returns False and the sensor volts keep their last values.
        If Setup.InstrumentHardwareFitted = True Then
            Select Case Setup.IOBrand
                Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                    AcquireReadChannels = IOTechAcquireReadChannels()
                Case "NI6221"
                    AcquireReadChannels = NIDaqMXAcquireReadChannels()
                Case "(None)"
                    'Dummy
            End Select
            ' Runs after every brand branch, including "(None)" and a failed acquisition, so
            ' sensor volts are recomputed from whatever garrReadChannelVolts currently holds.
            Call ProcessReadVoltages()
        Else
            'Do not attempt to read from ADC if hardware absent
        End If
    End Function

    ''' <summary>
    ''' Channel numbers index garrReadChannelVolts directly, so every Channel value must be below
    ''' its length. UMIS inverts the sensor, coarse and unfiltered force and depth channels; other
    ''' applications invert only the unfiltered ones. Option, AI, temperature, AE and actuator
    ''' channels are never inverted.
    ''' </summary>
    Public Sub ProcessReadVoltages()
        'Process voltage readings to generate meaningful sensor voltages

        If Setup.SoftwareApplication = "UMIS" Then
            DepthSensor.VoltsSensor = garrReadChannelVolts(DepthSensor.ChannelSensor) * -1  'Invert as required
            Select Case Setup.IOBrand
                Case "DB2000/5"
                    DepthSensor.VoltsCoarse = garrReadChannelVolts(DepthSensor.ChannelCoarse) * -1  'Invert as required
                Case Else
                    ' Coarse channels are scaled by -2, except on DB2000/5, which uses -1. For
                    ' example 1.5 V reads as -3.0 V, or as -1.5 V on DB2000/5.
                    DepthSensor.VoltsCoarse = garrReadChannelVolts(DepthSensor.ChannelCoarse) * -2  'Invert as required
            End Select
            DepthSensor.VoltsUnfiltered = garrReadChannelVolts(DepthSensor.ChannelUnfiltered) * -1  'Invert as required
            DepthSensor.VoltsFiltered = garrReadChannelVolts(DepthSensor.ChannelFiltered) 'no need to invert
            ForceSensor.VoltsSensor = garrReadChannelVolts(ForceSensor.ChannelSensor) * -1  'Invert as required
            Select Case Setup.IOBrand
                Case "DB2000/5"
                    ForceSensor.VoltsCoarse = garrReadChannelVolts(ForceSensor.ChannelCoarse) * -1  'Invert as required
                Case Else
                    ForceSensor.VoltsCoarse = garrReadChannelVolts(ForceSensor.ChannelCoarse) * -2  'Invert as required
            End Select
            ' Only these brand strings read the unfiltered force channel; any other brand copies
            ' the filtered force channel, uninverted, into VoltsUnfiltered.
            If Setup.IOBrand = "DB2000" Or Setup.IOBrand = "DC2001" Then
                ForceSensor.VoltsUnfiltered = garrReadChannelVolts(ForceSensor.ChannelUnfiltered) * -1
            Else
                ForceSensor.VoltsUnfiltered = garrReadChannelVolts(ForceSensor.ChannelFiltered)
            End If
            ForceSensor.VoltsFiltered = garrReadChannelVolts(ForceSensor.ChannelFiltered) 'no need to invert
        Else
            ' IBIS only 
            DepthSensor.VoltsSensor = garrReadChannelVolts(DepthSensor.ChannelSensor)
            DepthSensor.VoltsCoarse = garrReadChannelVolts(DepthSensor.ChannelCoarse)
            DepthSensor.VoltsUnfiltered = -1 * garrReadChannelVolts(DepthSensor.ChannelUnfiltered)  'Always invert the raw reading in depth channel
            DepthSensor.VoltsFiltered = garrReadChannelVolts(DepthSensor.ChannelFiltered) 'no need to invert
            ForceSensor.VoltsSensor = garrReadChannelVolts(ForceSensor.ChannelSensor)
            ForceSensor.VoltsCoarse = garrReadChannelVolts(ForceSensor.ChannelCoarse)
            ForceSensor.VoltsUnfiltered = -1 * garrReadChannelVolts(ForceSensor.ChannelUnfiltered)  'Always invert the raw reading in force channel
            ForceSensor.VoltsFiltered = garrReadChannelVolts(ForceSensor.ChannelFiltered) 'no need to invert
        End If

        OptionSensor.VoltsSensor = garrReadChannelVolts(OptionSensor.ChannelSensor)
        OptionSensor.VoltsCoarse = garrReadChannelVolts(OptionSensor.ChannelCoarse)
        OptionSensor.VoltsUnfiltered = garrReadChannelVolts(OptionSensor.ChannelUnfiltered)
        OptionSensor.VoltsFiltered = garrReadChannelVolts(OptionSensor.ChannelFiltered)
        AISensor.VoltsSensor = garrReadChannelVolts(AISensor.ChannelSensor)
        AISensor.VoltsCoarse = garrReadChannelVolts(AISensor.ChannelCoarse)
        AISensor.VoltsUnfiltered = garrReadChannelVolts(AISensor.ChannelUnfiltered)
        AISensor.VoltsFiltered = garrReadChannelVolts(AISensor.ChannelFiltered)
        TempSensor.VoltsSensor = garrReadChannelVolts(TempSensor.ChannelSensor)
        TempSensor.VoltsCoarse = garrReadChannelVolts(TempSensor.ChannelCoarse)
        TempSensor.VoltsUnfiltered = garrReadChannelVolts(TempSensor.ChannelUnfiltered)
        TempSensor.VoltsFiltered = garrReadChannelVolts(TempSensor.ChannelFiltered)
        AESensor.VoltsSensor = garrReadChannelVolts(AESensor.ChannelSensor)
        AESensor.VoltsCoarse = garrReadChannelVolts(AESensor.ChannelCoarse)
        AESensor.VoltsUnfiltered = garrReadChannelVolts(AESensor.ChannelUnfiltered)
        AESensor.VoltsFiltered = garrReadChannelVolts(AESensor.ChannelFiltered)

        Actuator.ComparatorVolts = garrReadChannelVolts(Actuator.ComparatorOutputChannel)
        Actuator.DriverVolts = garrReadChannelVolts(Actuator.DriverMonitorChannel)
    End Sub

    Public Function InitialiseAIScannerChannels() As Boolean

        InitialiseAIScannerChannels = False
        Select Case Setup.IOBrand
            Case "DB2000", "DB2000/5", "DB2000/10", "DB2001", "DB1000"
                InitialiseAIScannerChannels = IOTechInitialiseAIScannerChannels()
            Case "NI6221"
                InitialiseAIScannerChannels = NIDaqMXInitialiseAIScannerChannels()
        End Select


    End Function

    Public Function InitialiseAIScanner(ByVal MaxFrequency As Single, ByVal MinFrequency As Single, ByVal Resolution As Single) As Boolean

        InitialiseAIScanner = False
        Select Case Setup.IOBrand
            Case "DB2000", "DB2000/5", "DB2000/10", "DB2001", "DB1000"
                InitialiseAIScanner = IOTechInitialiseAIScanner(MaxFrequency, MinFrequency, Resolution)
            Case "NI6221"
                InitialiseAIScanner = NIDaqMXInitialiseAIScanner(MaxFrequency, MinFrequency, Resolution)
        End Select
        If Setup.IOBrand = "(None)" Then InitialiseAIScanner = True

    End Function

    ''' <summary>
    ''' "(None)" returns True and unknown brands return False.
    ''' </summary>
    Public Function StopAIScanner() As Boolean

        StopAIScanner = False
        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                StopAIScanner = IOTechStopAIScanner()
            Case "NI6221"
                StopAIScanner = NIDaqMXStopAIScanner()
            Case "(None)"
                StopAIScanner = True
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' Returns False unless a driver call sets the result, so "(None)", unknown brands and absent
    ''' hardware all return False.
    ''' </summary>
    Public Function AcquireScanChannels(ByVal NumberOfScans As Integer) As Boolean

        If Setup.InstrumentHardwareFitted = True Then
            Select Case Setup.IOBrand
                Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                    AcquireScanChannels = IOTechAcquireAIScanChannels(NumberOfScans)
                Case "NI6221"
                    AcquireScanChannels = NIDaqMXAcquireAIScanChannels(NumberOfScans)
                Case "(None)"
                    'Dummy
                Case Else

            End Select
            ' Runs for "(None)" and after a failed acquisition as well.
            Call ProcessScanVoltages()
        Else
            'Do not attempt to read from ADC if hardware absent
        End If
    End Function

    ''' <summary>
    ''' Converts the interleaved scan buffer into columns of garrScanData. Row 0 is time, 1 force
    ''' and 2 depth; rows 18 to 20 copy those, row 21 copies time again, and row 22 holds the
    ''' control value rebuilt from the output waveform.
    ''' </summary>
    Public Sub ProcessScanVoltages()
        'Process voltage readings into force and displacement values
        Dim sngDAC_Force, sngDAC_Depth As Single
        Dim intSampleCount As Integer
        Dim sngInterval As Single
        Dim strSoftware As String

        sngDAC_Force = 0
        sngDAC_Depth = 0

        Call ResetScanFileArray()

        ScanChannel0CalFactor = ForceSensor.PresentCalFactor  'Set accordingly
        ScanChannel0Range = ForceSensor.PresentRange  'Set accordingly
        ScanChannel1CalFactor = DepthSensor.PresentCalFactor
        ScanChannel1Range = DepthSensor.PresentRange

        ' set zero offset
        If Setup.ScanOptionFiltered = True Then
            ' These zero offsets must come from the same source the scan channels were assigned
            ' from in InterfaceSettingsDefine; both places read Setup.ScanOptionFiltered.
            ScanChannel1Zero = DepthSensor.VoltsFilteredZero
            ScanChannel0Zero = ForceSensor.VoltsFilteredZero
        Else
            ScanChannel1Zero = DepthSensor.VoltsUnfilteredZero
            ScanChannel0Zero = ForceSensor.VoltsUnfilteredZero
        End If

        ' Spreads one period of the lowest oscillation frequency over the sample pairs. Worked: 1
        ' Hz with 1000 volt values (UBound 999) gives 1 / 499.5 ≈ 0.002002 s. VB "/" is floating
        ' point, so a zero frequency gives an infinite interval rather than an exception.
        sngInterval = 1 / Test.OscillateMinFrequency / (UBound(garrScanChannelVolts) / 2)

        'Calculate scan channel readings
        'Accumulate data for graphs
        For intSampleCount = 0 To UBound(garrScanChannelVolts) Step 2

            ' Adds one column per force/depth pair. ReDim Preserve can resize only the last
            ' dimension, which is why samples run along dimension 2 and the rows stay fixed at
            ' 0..30.
            ReDim Preserve garrScanData(30, UBound(garrScanData, 2) + 1)   ' to preserve the data

            ' Time is (column - 1) * interval, so column 1 is t = 0, and the first appended column
            ' lands there when the array starts with a single column.
            garrScanData(0, UBound(garrScanData, 2)) = (CSng(UBound(garrScanData, 2) - 1) * sngInterval)

            ' Even indices hold force and odd indices hold depth, in the order of
            ' garrScanChannels. Unfiltered raw volts are inverted before conversion so that they
            ' match the unfiltered zero offsets chosen above.
            If Setup.ScanOptionFiltered = True Then
                garrScanData(1, UBound(garrScanData, 2)) = VoltsToData(garrScanChannelVolts(intSampleCount), ScanChannel0CalFactor, ScanChannel0Zero, ScanChannel0Range)          'Convert voltages to force 
                garrScanData(2, UBound(garrScanData, 2)) = VoltsToData(garrScanChannelVolts(intSampleCount + 1), ScanChannel1CalFactor, ScanChannel1Zero, ScanChannel1Range)      'Convert voltages to depth
            Else
                garrScanData(1, UBound(garrScanData, 2)) = VoltsToData(-1 * garrScanChannelVolts(intSampleCount), ScanChannel0CalFactor, ScanChannel0Zero, ScanChannel0Range)          'Convert voltages to force 
                garrScanData(2, UBound(garrScanData, 2)) = VoltsToData(-1 * garrScanChannelVolts(intSampleCount + 1), ScanChannel1CalFactor, ScanChannel1Zero, ScanChannel1Range)      'Convert voltages to depth
            End If

            garrScanData(18, UBound(garrScanData, 2)) = garrScanData(0, UBound(garrScanData, 2)) 'time
            garrScanData(19, UBound(garrScanData, 2)) = garrScanData(1, UBound(garrScanData, 2)) 'force if filtered = '19 else 23 to stop using filtered data
            garrScanData(20, UBound(garrScanData, 2)) = garrScanData(2, UBound(garrScanData, 2)) 'depth if filtered = '20 else 26 to stop using filtered data

        Next

        'Process Waveform if required
        For intSampleCount = 1 To UBound(garrScanData, 2)

            ' Runs from column 1 to the last column, so garrWaveForm must have an element for
            ' every column index; a shorter waveform throws IndexOutOfRangeException.
            garrScanData(21, intSampleCount) = garrScanData(0, intSampleCount)  'copy new time into Waveform column

            strSoftware = Setup.SoftwareApplication
            ' Applications other than UMIS, IBIS and MFR get only the time copy in row 21.
            Select Case strSoftware
                Case "UMIS", "IBIS", "MFR"  'takes volts from the wave form and if in oscillating mode converts volts to data and adds it to the force and depth columns

                    If Setup.InstrumentHardwareFitted Then  'For hardware click use all the digital oscillate simulation stuff
                        If Not (Test.OscillateWaveAmplitude = 0) Then
                            ' Worked: with IORefVolts 10 each count is 20 / 65536 ≈ 0.000305 V, so
                            ' a converted value of 16384 gives 5.0 V plus the zero offset. Force
                            ' and depth share the same waveform point and differ only by their
                            ' zero offsets.
                            sngDAC_Force = ConvertUnsignedToInteger(garrWaveForm(intSampleCount), 16) * ((2 * Setup.IORefVolts) / 65536) + ScanChannel0Zero   'undo the conversion for the DAQ driver - convert unsigned number to integer, 65536 converts the integer waveform point into voltage
                            sngDAC_Depth = ConvertUnsignedToInteger(garrWaveForm(intSampleCount), 16) * ((2 * Setup.IORefVolts) / 65536) + ScanChannel1Zero   '65536 converts the integer waveform point into voltage
                        Else
                            ' With zero amplitude the rebuilt output equals each channel's own
                            ' zero offset.
                            sngDAC_Force = ScanChannel0Zero
                            sngDAC_Depth = ScanChannel1Zero
                        End If
                    Else
                        ' The simulation path uses the waveform value directly, with no unsigned
                        ' conversion and no zero offset added.
                        sngDAC_Force = garrWaveForm(intSampleCount) * ((2 * Setup.IORefVolts) / 65536)  'If cut and paste check out this expression on UMIS as it involves negative numbers
                        sngDAC_Depth = garrWaveForm(intSampleCount) * ((2 * Setup.IORefVolts) / 65536)
                    End If

                    ' Row 22 is written only for Force, Depth and Rheology control; other control
                    ' methods do not write it here.
                    If Test.AcquisitionControlMethod = "Force" Then 'If control = DAC not ADC then overwrite the ADC data not the waveform data
                        garrScanData(22, intSampleCount) = VoltsToData(sngDAC_Force, ScanChannel0CalFactor, ScanChannel0Zero, ScanChannel0Range)  'This line needed for overload check
                    End If

                    If Test.AcquisitionControlMethod = "Depth" Or Test.AcquisitionControlMethod = "Rheology" Then   'If control = DAC not ADC then overwrite the ADC data not the waveform data
                        garrScanData(22, intSampleCount) = VoltsToData(sngDAC_Depth, ScanChannel1CalFactor, ScanChannel1Zero, ScanChannel1Range)  'This line needed for overload check
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Frequency and TriggerMethod are ByRef and passed straight to the driver call, so any change
    ''' it makes reaches the caller.
    ''' </summary>
    Public Function WaveFormStart(ByVal DACSpec As Integer, ByRef Frequency As Single, ByRef TriggerMethod As String) As Boolean


        WaveFormStart = False

        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                WaveFormStart = IOTechWaveFormStart(DACSpec, Frequency, TriggerMethod)
            Case "NI6221"
                WaveFormStart = NIDaqMXWaveFormStart(DACSpec, Frequency, TriggerMethod)
            Case "(None)"
                WaveFormStart = True
            Case Else

        End Select


    End Function

    Public Function WaveFormStop(ByVal DACSpec As Integer) As Boolean

        WaveFormStop = False


        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                WaveFormStop = IOTechWaveFormStop(DACSpec)
            Case "NI6221"
                WaveFormStop = NIDaqMXWaveFormStop(DACSpec)
            Case "(None)"
                WaveFormStop = True
            Case Else
        End Select

    End Function

    Public Function StartCounter(ByVal CounterNumber As Integer) As Boolean


        ' Unknown brands return True without touching a counter; ReadCounter returns 0 for them.
        StartCounter = True
        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                StartCounter = IOTechStartCounter(CounterNumber)
            Case "NI6221"
                StartCounter = NIDaqMXStartCounter(CounterNumber)
            Case Else
        End Select


    End Function

    Public Function ReadCounter(ByVal CounterNumber As Integer) As Integer
        'Reads counter value

        ReadCounter = 0
        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                ReadCounter = IOTechReadCounter(CounterNumber)
            Case "NI6221"
                ReadCounter = NIDaqMXReadCounter(CounterNumber)
            Case Else
        End Select

    End Function

    Public Function StopCounter(ByVal CounterNumber As Integer) As Boolean
        'Halts counting operation and returns count value

        StopCounter = True
        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                StopCounter = IOTechStopCounter(CounterNumber)
            Case "NI6221"
                StopCounter = NIDaqMXStopCounter(CounterNumber)
            Case Else
        End Select

    End Function

    ''' <summary>
    ''' Address is ignored on NI6221. "(None)" reads 1 and unknown brands read 0.
    ''' </summary>
    Public Function DigitalIn(ByRef Address As Short) As Byte

        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                'Return byte
                DigitalIn = IOTechDigitalIn(Address)
            Case "NI6221"
                'Return byte
                DigitalIn = NIDaqMXDigitalIn()
            Case "(None)"
                'Dummy
                DigitalIn = 1
            Case Else
        End Select

    End Function

    ''' <summary>
    ''' "(None)" accepts every write and returns True; unknown brands return False.
    ''' </summary>
    Public Function DigitalOut(ByRef Address As Short, ByVal OutValue As Byte) As Boolean


        DigitalOut = False
        Select Case Setup.IOBrand
            Case "DB1000", "DB2001", "DB2000", "DB2000/5", "DB2000/10"
                DigitalOut = IOTechDigitalOut(Address, OutValue)
            Case "NI6221"
                DigitalOut = NIDaqMXDigitalOut(Address, OutValue)
            Case "(None)"
                DigitalOut = True
            Case Else

        End Select

    End Function

    Public Function InitialiseDIO() As Boolean
        'Sets up interface

        Select Case Setup.IOBrand
            Case "DB2000", "DB2001", "DB1000", "DB2000/10", "DB2000/5"
                InitialiseDIO = IOTechInitialiseDIO()
            Case "NI6221"
                InitialiseDIO = NIDaqMXInitialiseDIO()
            Case "(None)"
                InitialiseDIO = True
            Case Else

        End Select

    End Function

    ''' <summary>
    ''' Returns the shadow byte this module keeps for each port, not a hardware read, so a direct
    ''' DigitalOut call does not update it. PIO_B and unknown ports return 0.
    ''' </summary>
    Public Function GetDigitalOut(ByVal OutputPort As Short) As Byte

        Select Case OutputPort
            Case PIO_A
                GetDigitalOut = mbytPortA
            Case PIO_B
                'returns stored value
            Case PIO_C
                GetDigitalOut = mbytPortC
            Case PIO_DL
                GetDigitalOut = mbytPortDL
            Case PIO_DH
                GetDigitalOut = mbytPortDH
        End Select

    End Function

    ''' <summary>
    ''' Only the exact strings "ON" and "OFF" act, and the result is always True. "ON" on DB2000/5
    ''' selects high ramp speed and closes both mode switches; on other brands it only selects low
    ''' ramp speed.
    ''' </summary>
    Public Function SetReedSwitches(ByRef SwitchState As String) As Boolean

        SetReedSwitches = True

        If SwitchState = "ON" Then
            If Setup.IOBrand = "DB2000/5" Then
                Call SetRampSpeed("High")
                Call ReedOn(SWITCH_1_ON)  'For current model the 'commented' lines determine the mode of applied ramp, Force mode is 0, Depth mode is 1 
                Call ReedOn(SWITCH_2_ON)
            Else
                Call SetRampSpeed("Low")
            End If
        End If
        If SwitchState = "OFF" Then
            If Setup.IOBrand = "DB2000/5" Then
                Call ReedOff(SWITCH_2_OFF)
                Call ReedOff(SWITCH_1_OFF)
            End If
            ' Mask 127 clears bit 7 of port A on every brand.
            Call ReedOff(CAPTURE_LO)  'Capture LED off
        End If

    End Function

    ''' <summary>
    ''' Reed is an AND mask on port A, so each 0 bit is cleared; for example 247 (&amp;HF7) clears
    ''' bit 3 only. IBIS and MFR ignore the call, and mbytPortA is left unchanged.
    ''' </summary>
    Public Sub ReedOff(ByRef Reed As Byte)
        Dim strSoftware As String

        strSoftware = Setup.SoftwareApplication
        Select Case strSoftware
            Case "IBIS", "MFR"
                'Do nothing
                Exit Sub
            Case "UMIS"
                mbytPortA = mbytPortA And Reed
                Call DigitalOut(PIO_A, mbytPortA)
                Call Wait(0.01)

                ' Select Case takes the first match, so if SWITCH_1_OFF or SWITCH_2_OFF equals one
                ' of the literal masks above it, the literal case records the state instead.
                Select Case Reed

                    Case 127 'Capture LED off
                        State.UMISCaptureLED = 0
                    Case 223 'Abort off
                        State.UMISAbortLine = 0
                    Case 239 'Cancel off
                        State.UMISCancelLine = 0
                    Case 247 'Start off
                        State.UMISStartLine = 0
                    Case 251 'Ramp type high
                        State.UMISRampType = 0
                    Case 0 'Ramp direction down
                        State.UMISDepthModeSwitch = 0 'Control mode?
                        State.UMISForceModeSwitch = 0 'Control mode?
                    Case SWITCH_2_OFF
                        State.UMISDepthModeSwitch = 0 'Control mode?
                    Case SWITCH_1_OFF
                        State.UMISForceModeSwitch = 0 'Control mode?
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reed is an OR mask on port A, so each 1 bit is set; for example 16 sets bit 4. Masks not
    ''' listed below still change the port but record no State flag.
    ''' </summary>
    Public Sub ReedOn(ByRef Reed As Byte)

        Select Case Setup.SoftwareApplication
            Case "IBIS", "MFR"
                'Do nothing
                Exit Sub
            Case "UMIS"
                mbytPortA = mbytPortA Or Reed
                Call DigitalOut(PIO_A, mbytPortA)
                Call Wait(0.01)

                Select Case Reed
                    Case 128 'Capture LED on
                        State.UMISCaptureLED = 1
                    Case 32 'Abort on
                        State.UMISAbortLine = 1
                    Case 16 'Cancel on
                        State.UMISCancelLine = 1
                    Case 8 'Start on
                        State.UMISStartLine = 1
                    Case 4 'Ramp type low
                        State.UMISRampType = 1
                    Case 255 'Ramp direction up
                        State.UMISForceModeSwitch = 1
                        State.UMISDepthModeSwitch = 1
                    Case SWITCH_2_ON
                        State.UMISDepthModeSwitch = 1
                    Case SWITCH_1_ON
                        State.UMISForceModeSwitch = 1
                End Select
        End Select

    End Sub

    Public Sub StartAnalogRamp()


        Select Case Setup.SoftwareApplication
            Case "UMIS"
                ' On UMIS the bits change in this order: bit 5 cleared (&HDF, recorded as Abort
                ' off), bit 4 set (Cancel on), bit 3 set (Start on), then bit 3 cleared after the
                ' wait. Bit 3 therefore stays raised for the Wait(0.1) pause.
                Call ReedOff(&HDF)  'Exit active wait state for Start (D3=0) make all bits >4 value =1
                Call ReedOn(16) 'Going to active wait state for Abort (D4=1)
                Call ReedOn(8)  'Going to active wait state for Cancel (D5=1)
                Call Wait(0.1) 'may be necessary to allow time for micro to process preceding input
                Call ReedOff(247) 'Exit active wait state for Start (D3=0)
            Case "IBIS", "MFR"
                ' On IBIS and MFR, bit 1 of port A drives the ramp. DriverCommandLogic sets its
                ' polarity, and StopAnalogRamp writes the opposite level.
                If Actuator.DriverCommandLogic = True Then
                    mbytPortA = mbytPortA Or I1_RAMPON
                Else
                    mbytPortA = mbytPortA And &HFD
                End If
                Call DigitalOut(PIO_A, mbytPortA)
        End Select

    End Sub

    Public Sub StopAnalogRamp()


        Select Case Setup.SoftwareApplication
            Case "UMIS"
                ' Sets bit 5 (recorded as Abort on) and clears bit 4 (Cancel off).
                ' SetReedSwitches("ON") then reapplies the ramp speed and, on DB2000/5, both mode
                ' switches.
                Call ReedOn(&H20) 'Going to active wait state for Abort (D4=1)
                Call ReedOff(&HEF) 'Exit active wait state for Start (D3=0)
                Call SetReedSwitches("ON")
            Case "IBIS", "MFR"
                If Actuator.DriverCommandLogic = True Then
                    mbytPortA = mbytPortA And I1_RAMPOFF
                Else
                    mbytPortA = mbytPortA Or 2

                End If
                Call DigitalOut(PIO_A, mbytPortA)
        End Select

        ' This wait runs for every application, including those with no matching case.
        Call Wait(0.5)
    End Sub

    ''' <summary>
    ''' Only UMIS acts here. Bit 7 of port C low selects high speed and high selects low speed; any
    ''' string other than "High" gives low speed.
    ''' </summary>
    Public Sub SetRampSpeed(ByRef SpeedSetting As String)


        Select Case Setup.SoftwareApplication
            Case "UMIS"
                If SpeedSetting = "High" Then
                    mbytPortC = mbytPortC And SPEED_HI 'sets high pass filter to 0.5Hz removing low freq cutoff
                    Call DigitalOut(PIO_C, mbytPortC)   'Sets ramp speed to high
                    State.UMISRampSpeed = 1
                Else
                    mbytPortC = mbytPortC Or SPEED_LO 'sets high pass filter to 50mHz
                    Call DigitalOut(PIO_C, mbytPortC)  'Sets ramp speed to low
                    State.UMISRampSpeed = 0
                End If
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Force uses port C bit 0, depth port C bit 4 and option port A bit 3; multiplier A clears the
    ''' bit and multiplier B sets it. RangeSetting is compared with exact Single equality, so a
    ''' value matching neither multiplier writes nothing.
    ''' </summary>
    Public Function SetRangeSwitch(ByRef ChannelType As String, ByVal RangeSetting As Single) As Boolean


        SetRangeSwitch = False

        If ChannelType = "Force" Then
            'DAQ card outputs ff to select multiplier A of 20 for force
            If RangeSetting = ForceSensor.RangeMultiplierA Then
                mbytPortC = mbytPortC And I1_FORCERANGEA  'yes so change only bit 0 thus preserve other bits
                Call DigitalOut(PIO_C, mbytPortC)  'Set range to 20
            End If
            'DAC card outputs 0 to select multiplier B of 1 for force
            If RangeSetting = ForceSensor.RangeMultiplierB Then
                mbytPortC = mbytPortC Or I1_FORCERANGEB  'yes so change only bit 0 thus preserve other bits
                Call DigitalOut(PIO_C, mbytPortC)  'Set range to 20
            End If
        End If

        If ChannelType = "Depth" Then
            'DAQ card outputs ff to select multiplier A of 20 for depth
            If RangeSetting = DepthSensor.RangeMultiplierA Then
                mbytPortC = mbytPortC And I1_DEPTHRANGEA  'yes so change only bit 4 thus preserve other bits
                Call DigitalOut(PIO_C, mbytPortC)  'Set range to 20
            End If
            'DAC card outputs 16 to select multiplier B of 1 for depth
            If RangeSetting = DepthSensor.RangeMultiplierB Then
                mbytPortC = mbytPortC Or I1_DEPTHRANGEB  'yes so change only bit 4 thus preserve other bits
                Call DigitalOut(PIO_C, mbytPortC)  'Set range to 20
            End If
        End If

        If ChannelType = "Option" Then
            ' Port A bit 3 is the same bit that ReedOn(8) and ReedOff(247) drive on UMIS.
            If RangeSetting = OptionSensor.RangeMultiplierA Then
                mbytPortA = mbytPortA And I1_LATERALRANGEA
                Call DigitalOut(PIO_A, mbytPortA)  'Set range to 20
            End If
            If RangeSetting = OptionSensor.RangeMultiplierB Then
                mbytPortA = mbytPortA Or I1_LATERALRANGEB
                Call DigitalOut(PIO_A, mbytPortA)  'Set range to 20
            End If
        End If
        SetRangeSwitch = True

    End Function

    ''' <summary>
    ''' On UMIS the other mode switch is released before the new one is closed, so the two are not
    ''' on together during the change. Methods other than Force and Depth change nothing on UMIS.
    ''' </summary>
    Public Sub SetControlMethod(ByRef MethodOfControl As String)
        'Sets digital control logic for monitoring feedback and so maintaining constant force or depth as appropriate.  Will only allow one mode per test.

        Select Case Setup.SoftwareApplication
            Case "UMIS"
                Select Case MethodOfControl
                    Case "Force"
                        Call ReedOff(SWITCH_2_OFF)
                        Call ReedOn(SWITCH_1_ON)
                        Actuator.ComparatorInputChannel = ForceSensor.ChannelFiltered
                    Case "Depth"
                        Call ReedOff(SWITCH_1_OFF)
                        Call ReedOn(SWITCH_2_ON)
                        Actuator.ComparatorInputChannel = DepthSensor.ChannelFiltered
                End Select
            ' On IBIS and MFR the port A bits used in this module are: 0 control mode, 1 ramp
            ' drive command, 2 DAC register/data select, 3 option range, 4 and 5 DAC serial data
            ' and clock, 6 and 7 DAC address. Every write goes through mbytPortA so that the other
            ' bits keep their state.
            Case "IBIS", "MFR"
                Select Case MethodOfControl
                    Case "Force"
                        mbytPortA = mbytPortA And I1_FORCECONTROL
                        Call DigitalOut(PIO_A, mbytPortA)
                        Actuator.ComparatorInputChannel = ForceSensor.ChannelFiltered
                    ' MEMS and Rheology use depth control on IBIS and MFR but are ignored on UMIS.
                    Case "Depth", "MEMS", "Rheology"
                        mbytPortA = mbytPortA Or I1_DEPTHCONTROL
                        Call DigitalOut(PIO_A, mbytPortA)
                        Actuator.ComparatorInputChannel = DepthSensor.ChannelFiltered
                End Select
        End Select

    End Sub

    Public Function SetDAC(ByVal DACSpec As Integer, ByVal SetVolts As Single) As Boolean
        'Set the DAC to the specified voltage
        Dim bytLineValue_1, bytLineValue_3, bytLineValue_2 As Byte
        Dim sngBit3, sngBit2, sngBit1, sngFactorA As Single
        Dim intCycleCount As Integer
        Dim bytSetClr As Byte
        Dim intWork As Integer
        Dim intByte, intByte2, intByte1 As Integer
        Dim intBit As Integer

        SetDAC = False
        If Setup.IOBrand <> "(None)" Then
            ' ValidDACvoltage takes SetVolts ByRef and clamps it in place, so the value converted
            ' below is already limited to ±5 V for a 16 bit DAC or ±10 V for other DAC types.
            If ValidDACvoltage(Math.Abs(DACSpec), SetVolts) = True Then
                'The DAC number and voltage are valid
                SetDAC = True
                ' DAC numbers below 4 go to the acquisition card's own outputs. Numbers 4 and up
                ' are shifted serially to DACs on the gate board through the digital ports.
                If DACSpec < 4 Then
                    Select Case Setup.IOBrand
                        Case "DB2001", "DB2000", "DB1000", "DB2000/10", "DB2000/5"
                            SetDAC = IOTechSetDAC(DACSpec, SetVolts)
                        Case "NI6221"
                            SetDAC = NIDaqMXSetDAC(DACSpec, SetVolts)
                    End Select
                Else
                    'UMIS system
                    Select Case Setup.IODacType
                        Case "16 bit"
                            'Handle 16 bit DAC for MFR, IBIS and UMIS PLM 8 associated interface cards.
                            If DACSpec = DAC_0 Then
                                'Do nothing as DAC0 doesn't exist at present.
                            Else
                                ' Offset-binary conversion across ±IORefVolts. With IORefVolts 5,
                                ' 0 V gives Int(32767.5 + 0.5) = 32768, +5 V gives 65535 and -5 V
                                ' gives 0. The code stays within 0..65535 only while |SetVolts| ≤
                                ' IORefVolts; a high byte above 255 makes CByte throw
                                ' OverflowException.
                                sngBit2 = Int((65535 * (SetVolts + Setup.IORefVolts) / (2 * Setup.IORefVolts)) + 0.5)   'Convert required voltage into unsigned number
                                bytLineValue_1 = &H87
                                bytLineValue_2 = &H47
                                Select Case DACSpec
                                    Case DAC_4
                                        ' bytSetClr selects the one DH line that is pulsed low to
                                        ' latch each byte: DAC_4 uses bit 0, DAC_5 bit 1 and DAC_6
                                        ' bit 2.
                                        bytSetClr = 1

                                    Case DAC_5
                                        bytSetClr = 2

                                    Case DAC_6
                                        bytSetClr = 4

                                    Case DAC_7

                                End Select
                                ' The code is split into high and low bytes; for example 32768
                                ' gives sngBit3 = 128 and sngBit1 = 0.
                                sngBit3 = Int(sngBit2 / 256)
                                sngBit1 = sngBit2 - (256 * sngBit3)

                                ' Each byte is placed on port DL and then latched by a low pulse
                                ' on the bytSetClr line of port DH. The high byte goes with &H87
                                ' on DH (bit 6 low) and the low byte with &H47 (bit 7 low); &HC7
                                ' at the end returns both bits high. Each DigitalOut is a separate
                                ' line state, so merging two writes removes the pulse.
                                Call DigitalOut(PIO_DL, CByte(sngBit3))
                                bytLineValue_3 = bytLineValue_1
                                Call DigitalOut(PIO_DH, bytLineValue_3)
                                bytLineValue_3 = bytLineValue_3 And Not bytSetClr
                                Call DigitalOut(PIO_DH, bytLineValue_3)
                                bytLineValue_3 = bytLineValue_3 Or bytSetClr
                                Call DigitalOut(PIO_DH, bytLineValue_3)
                                Call DigitalOut(PIO_DL, CByte(sngBit1))
                                bytLineValue_3 = bytLineValue_2
                                Call DigitalOut(PIO_DH, bytLineValue_3)
                                bytLineValue_3 = bytLineValue_3 And Not bytSetClr
                                Call DigitalOut(PIO_DH, bytLineValue_3)
                                bytLineValue_3 = bytLineValue_3 Or bytSetClr
                                Call DigitalOut(PIO_DH, bytLineValue_3)
                                bytLineValue_3 = &HC7
                                Call DigitalOut(PIO_DH, bytLineValue_3)
                            End If
                        Case "20 bit"
                            'Handle 20 bit DAC for MFR, IBIS and UMIS PLM 8 associated interface cards.
                            'convert DAC voltage into binary byte values
                            sngFactorA = SetVolts
                            intBit = System.Math.Sign(sngFactorA)
                            ' Negative voltages are encoded as |SetVolts + 10|, and the sign bit
                            ' is added to the top byte later. Worked: -2.5 V gives 7.5, and 7.5 *
                            ' 16 / 160 * &H7FFFFF = 6291455 (&H5FFFFF), so the bytes are 95 + 128
                            ' = 223, 255, 255. +2.5 V gives &H1FFFFF (31, 255, 255), +10 V gives
                            ' &H7FFFFF and -10 V gives &H800000.
                            If intBit = -1 Then
                                intBit = &H80   'this equals 128 and sets the MSB to 1
                                sngFactorA = Math.Abs(sngFactorA + 10)
                            Else
                                intBit = 0
                                sngFactorA = Math.Abs(sngFactorA)
                            End If
                            sngFactorA = sngFactorA * 16
                            sngFactorA = Int((&H7FFFFF * (sngFactorA / 160)))
                            ' The 24-bit value is split into three bytes, high to low. Only the
                            ' top 4 bits of intByte are shifted out later, so 20 bits reach the
                            ' DAC.
                            intByte2 = CInt(Int(sngFactorA / 65536))
                            intWork = CInt(sngFactorA - (65536 * intByte2))
                            intByte1 = CInt(Int(intWork / 256))
                            intByte = intWork - (256 * intByte1)
                            ' Adding &H80 sets bit 7 of the top byte. With the ±10 V clamp
                            ' intByte2 is at most 127 here, so the addition never carries.
                            intByte2 = (intByte2 + intBit) 'this converts the first three bits into sign + MSBs
                            'MFR, IBIS and UMIS PLM8 involve different serial communications at a low level

                            Select Case Setup.SoftwareApplication
                                Case "UMIS"
                                    'For UMIS gate board interface set.  Digital Card port C lines 6 upwards for DAC address bits.  Port B lines 0 to 4 for data bits
                                    'Port C bits 6 upwards are set high for address selection
                                    mbytPortDH = mbytPortDH And &H3F
                                    'Then set required bits high
                                    mbytPortDH = mbytPortDH Or CByte((DACSpec - 4) * &H40)
                                    ' The byte written here holds DACSpec - 4 in bits 6 and 7, so
                                    ' DAC numbers 4..7 map to addresses 0..3 (DACSpec 6 gives
                                    ' &H80). For DACSpec 8 or more the product exceeds 255 and
                                    ' CByte throws.
                                    Call DigitalOut(PIO_DH, mbytPortDH)
                                    'Load data bytes. MSB first
                                    Call LoadUMISDAC(intByte2, 8)
                                    Call LoadUMISDAC(intByte1, 8)
                                    ' Bit 2 of DH is held low only while the last 4 bits are
                                    ' shifted in, and it is raised again before the extra clock
                                    ' pulses.
                                    mbytPortDH = mbytPortDH And &HFB 'clear bit2
                                    Call DigitalOut(PIO_DH, mbytPortDH)
                                    Call LoadUMISDAC(intByte, 4)  'set last 4 bits with bit 2 low
                                    mbytPortDH = mbytPortDH Or DAC_NLE 'set bit 2
                                    Call DigitalOut(PIO_DH, mbytPortDH)
                                    ' Four more clock pulses go out on bit 1 after the 20 data
                                    ' bits; each pulse is two separate writes.
                                    For intCycleCount = 1 To 4
                                        mbytPortDH = mbytPortDH Or DAC_CLK 'set bit 1
                                        Call DigitalOut(PIO_DH, mbytPortDH)
                                        mbytPortDH = mbytPortDH Xor DAC_CLK 'clear bit 1
                                        Call DigitalOut(PIO_DH, mbytPortDH)
                                    Next intCycleCount
                                Case "IBIS", "MFR"
                                    'For IBIS and MFR gate board interface set
                                    'Set digital output port A line 2 for writing to DAC gate, UMIS not suitable for this gateboard
                                    mbytPortA = mbytPortA Or I1_DAC_LE 'set bit 2 low for register access
                                    ' Or 4 sets bit 2 of port A high before any data bit is
                                    ' shifted.
                                    Call DigitalOut(PIO_A, mbytPortA)
                                    'Port C bits 6 upwards are set high for address selection
                                    'Load data bytes. MSB first
                                    Call LoadIBISDAC(intByte2, 8)
                                    Call LoadIBISDAC(intByte1, 8)
                                    Call LoadIBISDAC(intByte, 4)  'set last 4 bits with bit 2 high
                                    mbytPortA = mbytPortA And &H3F  'clear bits 6 and 7 
                                    ' The DAC address is written into bits 6 and 7 only after all
                                    ' 20 bits are loaded, whereas the UMIS path sets it first.
                                    ' DACSpec 4..7 gives 0..3, and larger values overflow CByte.
                                    mbytPortA = mbytPortA Or CByte(((DACSpec - 4) * &H40)) 'set bits 6 and 7 to select which DAC.
                                    Call DigitalOut(PIO_A, mbytPortA)
                                    mbytPortA = mbytPortA And &HFB 'clear bit 2 for data transfer
                                    Call DigitalOut(PIO_A, mbytPortA)

                                    ' Four more clock pulses go out on bit 5 after the data bits.
                                    For intCycleCount = 1 To 4
                                        mbytPortA = mbytPortA Or I1_DAC_CLK 'set bit 5 
                                        Call DigitalOut(PIO_A, mbytPortA)
                                        mbytPortA = mbytPortA Xor I1_DAC_CLK 'clear bit 5
                                        Call DigitalOut(PIO_A, mbytPortA)
                                    Next intCycleCount
                            End Select
                    End Select
                End If
            Else
                DisplayMessage("Invalid DAC voltage " & CStr(DACSpec) & " " & CStr(SetVolts) & " V", 48, "Hardware error")
                gblProcessCancelled = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Shifts out the top "bits" bits of the low byte of DACbyte, MSB first. Bit 0 of port DH
    ''' carries the data and bit 1 is the clock, pulsed high then low for each bit. Only bit 7 of
    ''' DACbyte Mod 256 is tested, so with bits = 4 the low nibble is never sent. DACbyte is ByRef
    ''' and is doubled once per bit, so the caller's variable comes back shifted; for example 223
    ''' becomes 57088 after 8 bits.
    ''' </summary>
    Private Sub LoadUMISDAC(ByRef DACbyte As Integer, ByRef bits As Integer)
        Dim intCycleCount3 As Integer

        For intCycleCount3 = 1 To bits
            If DACbyte Mod 256 >= 128 Then
                mbytPortDH = mbytPortDH Or DAC_DATA
            Else
                mbytPortDH = mbytPortDH And CByte((&HFE))
            End If
            Call DigitalOut(PIO_DH, mbytPortDH)
            mbytPortDH = mbytPortDH Or DAC_CLK  'set clock bit logic high
            Call DigitalOut(PIO_DH, mbytPortDH)
            ' The Xor clears bit 1 only because the line above has just set it.
            mbytPortDH = mbytPortDH Xor DAC_CLK 'clear clock bit logic low
            Call DigitalOut(PIO_DH, mbytPortDH)
            DACbyte = DACbyte * 2
        Next
    End Sub

    ''' <summary>
    ''' The same serial shift as LoadUMISDAC, but on port A: bit 4 carries the data and bit 5 is the
    ''' clock. DACbyte is ByRef and comes back doubled once per bit.
    ''' </summary>
    Private Sub LoadIBISDAC(ByRef DACbyte As Integer, ByRef bits As Integer)
        Dim intCycleCount3 As Integer

        For intCycleCount3 = 1 To bits
            If DACbyte Mod 256 >= 128 Then
                mbytPortA = mbytPortA Or I1_DAC_DATA
            Else
                mbytPortA = mbytPortA And &HEF
            End If
            Call DigitalOut(PIO_A, mbytPortA)
            mbytPortA = mbytPortA Or I1_DAC_CLK
            Call DigitalOut(PIO_A, mbytPortA)
            mbytPortA = mbytPortA Xor I1_DAC_CLK
            Call DigitalOut(PIO_A, mbytPortA)
            DACbyte = DACbyte * 2
        Next

    End Sub

    ''' <summary>
    ''' Clamps Volts to ±5 V for a 16 bit DAC and ±10 V otherwise, writing the result back through
    ''' ByRef; for example 7.3 V on a 16 bit DAC becomes 5 V.
    ''' </summary>
    Public Function ValidDACvoltage(ByRef DACSpec As Integer, ByRef Volts As Single) As Boolean
        'Returns valid DAC voltages.
        Dim sngCapVolts As Single

        sngCapVolts = 0 'Used to check voltage
        'Instrument range +/-10V, hardware range +/-5V
        '+/-5V on DAC but 0V to 10V at sensor (well after interface)
        ValidDACvoltage = True
        If Setup.IODacType = "16 bit" Then
            sngCapVolts = 5
        Else
            sngCapVolts = 10
        End If
        ' Only DAC numbers 0 to 7 are clamped. Any other number shows a message and leaves Volts
        ' as passed.
        Select Case DACSpec
            Case 0, 1, 2, 3, 4, 5, 6, 7
                If Volts > sngCapVolts Then Volts = sngCapVolts
                If Volts < -sngCapVolts Then Volts = -sngCapVolts
            Case Else
                DisplayMessage("Invalid DAC specified - " & CStr(DACSpec), 48, "Hardware error")
        End Select

    End Function
End Module
