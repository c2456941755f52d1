Imports System.Threading
Imports NationalInstruments
Imports NationalInstruments.DAQmx

Module NIDaqMX

    ' NIDAQMX: Supports communication with NI Daq Cards 
    ' nidaq.dll
    ' Conditional compilation constant - NIDAQMX

#If (NIDAQMX = "YES") Then

    ' NI Daq Objects for Read/Scan Tasks
    Public NI_AIRead_Task As New DAQmx.Task
    Public NI_AIScan_Task As New DAQmx.Task

    ' NI Daq Objects for Digital/Analog O/P Tasks
    Public NI_DAC0_Task As New DAQmx.Task
    Public NI_DAC1_Task As New DAQmx.Task
    Public NI_Wave_Task As New DAQmx.Task
    Public NI_Raster_Task As New DAQmx.Task
    Public NI_PortA_Task As New DAQmx.Task
    Public NI_PortB_Task As New DAQmx.Task
    Public NI_PortC_Task As New DAQmx.Task

    ' NI Daq Objects for Counter Tasks 
    Public NI_CTR0_Task As New DAQmx.Task
    Public NI_CTR1_Task As New DAQmx.Task

    ' NI Daq Objects for Streams, Readers and Writers 

    ' NI Daq Objects for Analog Input Readers/Scanners
    ' Singleton Readers for NI DAQ 
    ' Dummy Objects to stop existing declaration and initialisation calls crashing
    ' Object to connect to BufferVB99() Buffer
    Public AIChannelReader = New AnalogMultiChannelReader(NI_AIRead_Task.Stream)

    ' Object to connect to BufferVB9() Buffer
    Public AIScanReader = New AnalogMultiChannelReader(NI_AIScan_Task.Stream)

    ' NI Daq Objects for Output - Scalar channels, 1 sample at a time
    Public PortAWriter = New DigitalSingleChannelWriter(NI_PortA_Task.Stream)
    ''' <summary>
    ''' Each reader and writer is bound to its task's stream when the module loads. Replacing a task
    ''' object with a new one leaves its reader or writer attached to the old task.
    ''' </summary>
    Public PortBReader = New DigitalSingleChannelReader(NI_PortB_Task.Stream)
    Public PortCWriter = New DigitalSingleChannelWriter(NI_PortC_Task.Stream)
    Public DacWriter0 = New AnalogSingleChannelWriter(NI_DAC0_Task.Stream)
    Public DacWriter1 = New AnalogSingleChannelWriter(NI_DAC1_Task.Stream)
    Public WaveWriter = New AnalogSingleChannelWriter(NI_Wave_Task.Stream)
    Public RasterWriter = New AnalogSingleChannelWriter(NI_Raster_Task.Stream)

    ' NI Daq Objects for counter Readers - Scalar counters, 1 sample for N
    Public CounterReader0 = New CounterReader(NI_CTR0_Task.Stream)
    Public CounterReader1 = New CounterReader(NI_CTR1_Task.Stream)

    ' *************************************************************************************************************************************
    ' SUBROUTINES
    ' *************************************************************************************************************************************

    ' ==============================================================================================================================
    ' STARTUP/SHUTDOWN HARDWARE
    ' ==============================================================================================================================
    Function NIDaqMXOpen() As Boolean

        ' Initialises NI Daq Interface 

        Return True

    End Function

    ''' <summary>
    ''' This always returns True.
    ''' </summary>
    Function NIDaqMXClose(ByVal WithFinal As Boolean)

        ' Closes NI Daq Interface 

        NIDaqMXClose = False
        NIDaqMXClose = True

    End Function

    ' *************************************************************************************************************************************
    ' CONFIGURE HARDWARE
    ' *************************************************************************************************************************************

    ' ==============================================================================================================================
    ' ANALOG INPUT CHANNEL READER 
    ' ==============================================================================================================================
    Function NIDaqMXInitialiseAIReaderChannels() As Boolean

        ' 
        ' Set Up NI Analog Input (VOLTAGE TYPE ANALOG INPUT, SINGLE ENDED - GROUND ELEC) Read Parameters 
        '*** Things will crash UNLESS the ranges are set so that all 16 channels are within range RefVoltsonly 
        ' 

        Dim tErrCode As Int32
        Dim strChannels As String
        Dim intChanList As Int32
        Dim intNIChannel As Int32
        Dim intLoop As Int32

        NIDaqMXInitialiseAIReaderChannels = False

        ' Create Channel List  
        '*** Can only do ALL 16 channels at once 
        strChannels = ""
        For intChanList = 0 To UBound(garrReadChannels)
            'UPGRADE_WARNING: Couldn't resolve default property of object garrReadChannels(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            strChannels = strChannels & "Dev2/ai" & garrReadChannels(intChanList) & ","
        Next

        ' This drops the trailing comma, e.g. channels 0 and 3 give "Dev2/ai0,Dev2/ai3". With an
        ' empty channel list the length becomes -1 and Mid throws, so at least one channel is
        ' required.
        strChannels = Mid(strChannels, 1, Len(strChannels) - 1)

        ' Set Up Variables To Access Daq Data running from 0 to NumChannels-1
        ReDim garrReadChannelList(UBound(garrReadChannels))
        For intChanList = 0 To UBound(garrReadChannels)
            garrReadChannelList(intChanList) = garrReadChannels(intChanList)
        Next


        'UPGRADE_WARNING: Couldn't resolve default property of object NI_AIRead_Task. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Try
            ' Abort is issued before Stop because it works from any task state and releases the
            ' hardware before the channels are changed.
            NI_AIRead_Task.Control(TaskAction.Abort)
            NI_AIRead_Task.Stop()


            ' All listed channels share one single-ended range of plus or minus IORefVolts, so
            ' every input must stay inside it. Any failure here makes the function return
            ' False.
            NI_AIRead_Task.AIChannels.CreateVoltageChannel(strChannels, "", AITerminalConfiguration.Rse, Setup.IORefVolts * -1, Setup.IORefVolts, AIVoltageUnits.Volts)
        Catch
            Exit Function
        End Try

        ' 
        ' --- successful -----------------------------------------------------------------------------------------
        ' 
        NIDaqMXInitialiseAIReaderChannels = True

    End Function


    Function NIDaqMXInitialiseAIReader() As Boolean

        ' 
        ' Set Up NI Analog Input (VOLTAGE TYPE ANALOG INPUT, SINGLE ENDED - GROUND ELEC) Read Parameters
        ' Assumes that a set number of samples (scans) a set to be taken for each channel
        ' 

        Dim tErrCode As Int32
        Dim tFreq As Single
        Dim tSamplePeriod As Single

        NIDaqMXInitialiseAIReader = False

        ' Teensy, Setup.IONumberOfReadScans can be added to GUI, but ReadBufferVB9 will have to change size in sympathy
        Setup.IONumberOfReadScans = 8
        ReDim garrReadBufferVB9(UBound(garrReadChannels), Setup.IONumberOfReadScans - 1)
        ' Sampling at 8 times the mains frequency makes the 8 samples span exactly one mains
        ' period (50 Hz gives 400 S/s, 2.5 ms apart, 20 ms in all), so averaging them cancels
        ' line-frequency pickup.
        tFreq = Setup.IONumberOfReadScans * Setup.IOPowerLineFrequency
        ' This allows 10 microseconds per channel in a scan, e.g. 16 channels give 160
        ' microseconds.
        tSamplePeriod = 0.00001 * (UBound(garrReadChannelList) + 1)
        If (1 / tFreq) < tSamplePeriod Then
        End If

        ' Set Up Timing
        Try
            'UPGRADE_ISSUE: Control NI_AIRead_Task.Timing could not be upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'
            NI_AIRead_Task.Timing.ConfigureSampleClock("", tFreq, SampleClockActiveEdge.Rising, SampleQuantityMode.FiniteSamples, Setup.IONumberOfReadScans)
        Catch
        End Try


        ' Share the Output Buffer  
        ReDim garrReadChannelVolts(((UBound(garrReadChannels) + 1) * (Setup.IONumberOfReadScans)) - 1)

        ' --- successful -----------------------------------------------------------------------------------------
        NIDaqMXInitialiseAIReader = True
    End Function


    ' *************************************************************************************************************************************
    ' TIMING AND CONTROL
    ' *************************************************************************************************************************************

    ' ==============================================================================================================================
    ' ANALOG INPUT CHANNEL READER 
    ' ==============================================================================================================================
    Function NIDaqMXAcquireReadChannels()

        ' Acquires set of values from channels used to calculate LVDT displacements from Holding and FollowerArm voltages

        Dim tLVDTAv As Single
        Dim tLVDTVolts As Single
        Dim tLVDTChan As Int32
        Dim tSamples As Int32

        NIDaqMXAcquireReadChannels = False

        ' --- Try and read the set of data channels -----------------------------------------------------------------------------------
        Try
            ' ReadMultiSample returns a new [channel, sample] array that replaces the buffer
            ' allocated in NIDaqMXInitialiseAIReader. Reading an unstarted task starts it
            ' implicitly.
            garrReadBufferVB9 = AIChannelReader.ReadMultiSample(Setup.IONumberOfReadScans)
            ' This waits for the finite acquisition to finish, so the next call can start the task
            ' again.
            NI_AIRead_Task.WaitUntilDone()
        Catch
            Exit Function
        End Try

        ' Averaging of readings for each channel (max of 8 samples/channel)
        For tLVDTChan = 0 To UBound(garrReadBufferVB9)
            tLVDTAv = 0
            For tSamples = 0 To Setup.IONumberOfReadScans - 1
                tLVDTVolts = garrReadBufferVB9(tLVDTChan, tSamples)
                tLVDTAv = tLVDTAv + tLVDTVolts
            Next
            ' The sum is divided by the fixed read count, so each channel's value is the mean of 8
            ' samples.
            tLVDTAv = tLVDTAv / (Setup.IONumberOfReadScans)

            ' This rescales to a 10 V full scale, e.g. with IORefVolts = 5 a 2.5 V average is
            ' stored as 5.0. Only the first channel-count elements of garrReadChannelVolts are
            ' written here.
            garrReadChannelVolts(tLVDTChan) = tLVDTAv * (10 / Setup.IORefVolts)
        Next


        ' --- successful -----------------------------------------------------------------------------------------------------------------------
        NIDaqMXAcquireReadChannels = True

    End Function

    ' ==============================================================================================================================
    ' ANALOG INPUT CHANNEL SCANNER
    ' ==============================================================================================================================
    Function NIDaqMXInitialiseAIScannerChannels() As Boolean

        ' 
        ' Set Up NI Analog Input (VOLTAGE TYPE ANALOG INPUT, SINGLE ENDED - GROUND ELEC) Scanner Parameters 
        '*** Things will crash UNLESS the ranges are set so that all 16 channels are within range RefVoltsonly 
        ' 

        Dim tErrCode As Int32
        Dim strChannels As String
        Dim intChanList As Int32
        Dim intNIChannel As Int32
        Dim intLoop As Int32

        NIDaqMXInitialiseAIScannerChannels = False

        ' Create Channel List  
        '*** Can only do ALL 16 channels at once 
        strChannels = ""
        For intChanList = 0 To UBound(garrScanChannels)
            'UPGRADE_WARNING: Couldn't resolve default property of object garrScanChannels(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            strChannels = strChannels & "Dev2/ai" & garrScanChannels(intChanList) & ","
        Next

        strChannels = Mid(strChannels, 1, Len(strChannels) - 1)

        ' 
        '*** Can only do ALL 16 channels at once 
        ' 
        ReDim garrScanChannelList(UBound(garrScanChannels))

        For intChanList = 0 To UBound(garrScanChannels)
            garrScanChannelList(intChanList) = garrScanChannels(intChanList)
        Next


        'UPGRADE_WARNING: Couldn't resolve default property of object NI_AIRead_Task. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Try
            NI_AIScan_Task.Control(TaskAction.Abort)
            NI_AIScan_Task.Stop()

            NI_AIScan_Task.AIChannels.CreateVoltageChannel(strChannels, "", AITerminalConfiguration.Rse, Setup.IORefVolts * -1, Setup.IORefVolts, AIVoltageUnits.Volts)
        Catch
            Exit Function
        End Try

        ' 
        ' --- successful -----------------------------------------------------------------------------------------
        ' 
        NIDaqMXInitialiseAIScannerChannels = True

    End Function

    Function NIDaqMXInitialiseAIScanner(ByVal Frequency As Single, ByVal MinFrequency As Single, ByVal Resolution As Single) As Boolean

        ' 
        ' Set Up NI Analog Input (VOLTAGE TYPE ANALOG INPUT, SINGLE ENDED - GROUND ELEC) Scan Parameters 
        ' 

        Dim tErrCode As Int32
        Dim tSampleRate As Single
        Dim tNumScans As Int32

        NIDaqMXInitialiseAIScanner = False

        ' There are two scans per resolution step, e.g. Frequency 1000 and Resolution 10 give 200
        ' scans. Resolution must be nonzero, and CInt rounds halves to even.
        tNumScans = 2 * CInt(Frequency / Resolution)
        ReDim garrScanBufferVB9(UBound(garrScanChannels), tNumScans - 1)

        ' Set Up Timing
        tSampleRate = MinFrequency * (UBound(garrScanBufferVB9, 2) + 1)
        Try
            'UPGRADE_ISSUE: Control NI_AIRead_Task.Timing could not be upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'
            NI_AIScan_Task.Timing.ConfigureSampleClock("", tSampleRate, SampleClockActiveEdge.Rising, SampleQuantityMode.FiniteSamples, tNumScans)

        Catch
        End Try

        ' Share the Output Buffer  
        ReDim garrScanChannelVolts((UBound(garrScanChannels) + 1) * (tNumScans) - 1)

        ' --- successful -----------------------------------------------------------------------------------------
        NIDaqMXInitialiseAIScanner = True
    End Function


    ' ==============================================================================================================================
    ' STOP TIMED ANALOG INPUT
    ' ==============================================================================================================================
    Function NIDaqMXStopAIScanner() As Boolean

        ' 
        ' Stop Analog Input Timed Scan Operations 
        ' 

        NIDaqMXStopAIScanner = False

        ' --- Stop analog input scan operation -----------------------------------------------------------------------------------------
        Try
            NI_AIScan_Task.Control(TaskAction.Abort)
            NI_AIScan_Task.Stop()
            ' Stopping the scanner reapplies the reader timing, which also resets the read count
            ' to 8 and reallocates the read buffers.
            NIDaqMXInitialiseAIReader()
        Catch
        End Try
        NIDaqMXStopAIScanner = True

    End Function

    ' ==============================================================================================================================
    ' ANALOG INPUT CHANNEL SCANNER
    ' ==============================================================================================================================
    Function NIDaqMXAcquireAIScanChannels(ByVal NumberOfScans As Int32) As Boolean

        Dim tSample As Int32
        Dim tChan As Int32

        NIDaqMXAcquireAIScanChannels = False

        ' --- Try and read the channel scan ---------------------------------------------------------------------------------------------

        Try
            garrScanBufferVB9 = AIScanReader.ReadMultiSample(NumberOfScans)
            NI_AIScan_Task.WaitUntilDone()

        Catch
            Exit Function
        End Try

        ' *** To speed up data acquisition the first datum for each channel is not thrown away since the delay for reading successive 
        '     channels is assumed sufficient for the transients to decay. The averaging across less than 8 samples (see above) is therefore
        '     redundant. 
        For tSample = 0 To UBound(garrScanBufferVB9, 2)
            For tChan = 0 To UBound(garrScanBufferVB9, 1)
                garrScanChannelVolts(2 * tSample + tChan) = garrScanBufferVB9(tChan, tSample) * (10 / Setup.IORefVolts)
            Next
        Next

        ' --- successful -----------------------------------------------------------------------------------------
        NIDaqMXAcquireAIScanChannels = True

    End Function

    ' ==============================================================================================================================
    ' ANALOG OUTPUT CONTROL
    ' ==============================================================================================================================
    Function NIDaqMXWaveFormStart(ByVal DACSpec As Int32, ByVal Frequency As Single, ByVal TriggerMethod As String) As Boolean

        ' 
        ' Starts WaveForm Output on Selected DAC Channel 
        ' 

        Dim IntLoop As Int32
        Dim tErrCode As Int32
        Dim tSampleRate As Int32

        NIDaqMXWaveFormStart = False

        ' Convert WaveFormVB99 () to Volts
        ReDim garrWaveFormVB9(UBound(garrWaveForm) - 1)
        ' Source index 0 is skipped, so the output holds UBound(garrWaveForm) points starting from
        ' element 1. A converted value of 32767 maps to +IORefVolts.
        For IntLoop = 1 To UBound(garrWaveForm)
            'UPGRADE_WARNING: Couldn't resolve default property of object garrWaveForm(IntLoop). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object garrWaveFormVB9(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            garrWaveFormVB9(IntLoop - 1) = (ConvertUnsignedToInteger(garrWaveForm(IntLoop), 16) / 32767) * Setup.IORefVolts 'convert to volts
        Next

        ' Convert waveform frequency to sample rate
        tSampleRate = Frequency * (UBound(garrWaveFormVB9) + 1)

        ' Use Timed Output for Clock
        Select Case TriggerMethod
            Case "Immediate"
                ' A DACSpec that is neither DAC_0 nor DAC_1, or an unrecognised TriggerMethod,
                ' configures nothing, and the function still returns True.
                If DACSpec = DAC_0 Then

                    Try

                        ' Get Task Ready for Output
                        'UPGRADE_WARNING: Couldn't resolve default property of object NI_Wave_Task.Stream. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        NI_Wave_Task.Stop()
                        NI_Wave_Task.Triggers.StartTrigger.ConfigureNone()
                        ' Continuous mode regenerates the written buffer, so one period repeats
                        ' until the task is aborted. The True argument to WriteMultiSample starts
                        ' the task after the write.
                        NI_Wave_Task.Timing.ConfigureSampleClock("", tSampleRate, SampleClockActiveEdge.Rising, SampleQuantityMode.ContinuousSamples, UBound(garrWaveFormVB9) + 1)

                        'UPGRADE_WARNING: Couldn't resolve default property of object WaveWriter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        WaveWriter.WriteMultiSample(True, garrWaveFormVB9)
                    Catch
                    End Try
                End If

                ' Dac1 immediate start, continuous samples
                If DACSpec = DAC_1 Then
                    Try

                        NI_Raster_Task.Stop()
                        NI_Raster_Task.Triggers.StartTrigger.ConfigureNone()
                        NI_Raster_Task.Timing.ConfigureSampleClock("", tSampleRate, SampleClockActiveEdge.Rising, SampleQuantityMode.ContinuousSamples, UBound(garrWaveFormVB9) + 1)

                        'UPGRADE_WARNING: Couldn't resolve default property of object RasterWriter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        RasterWriter.WriteMultiSample(True, garrWaveFormVB9)
                    Catch
                    End Try
                End If

            Case "Synchronised"
                If DACSpec = DAC_0 Then
                    Try
                        NI_Wave_Task.Stop()
                        ' The output starts on the analog input start trigger, so the waveform is
                        ' aligned with the acquisition. In finite mode it plays one period only.
                        NI_Wave_Task.Triggers.StartTrigger.ConfigureDigitalEdgeTrigger("/Dev2/ai/StartTrigger", DigitalEdgeStartTriggerEdge.Rising)
                        NI_Wave_Task.Timing.ConfigureSampleClock("", tSampleRate, SampleClockActiveEdge.Rising, SampleQuantityMode.FiniteSamples, UBound(garrWaveFormVB9) + 1)

                        'UPGRADE_WARNING: Couldn't resolve default property of object WaveWriter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        WaveWriter.WriteMultiSample(True, garrWaveFormVB9)
                    Catch
                        ' This synchronised DAC_0 path is the only one that reports an error; the
                        ' other paths fail silently.
                        DisplayMessage("Waveform start error", 0, "Warning")
                    End Try
                End If
                ' Dac1 triggered start, finite samples
                If DACSpec = DAC_1 Then
                    Try
                        NI_Raster_Task.Stop()
                        NI_Raster_Task.Triggers.StartTrigger.ConfigureDigitalEdgeTrigger("/Dev2/ai/StartTrigger", DigitalEdgeStartTriggerEdge.Rising)
                        NI_Raster_Task.Timing.ConfigureSampleClock("", tSampleRate, SampleClockActiveEdge.Rising, SampleQuantityMode.FiniteSamples, UBound(garrWaveFormVB9) + 1)

                        'UPGRADE_WARNING: Couldn't resolve default property of object RasterWriter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        RasterWriter.WriteMultiSample(True, garrWaveFormVB9)
                    Catch
                    End Try
                End If

        End Select
        ' --- successful -----------------------------------------------------------------------------------------
        NIDaqMXWaveFormStart = True

    End Function


    Function NIDaqMXWaveFormStop(ByVal DacSpec As Int32) As Boolean

        ' 
        ' Stops a waveform and returns DAC output to zero 
        ' 

        NIDaqMXWaveFormStop = True      ' as per IBIS4 fix to return device to value = 0

        If DacSpec = DAC_0 Then
            Try
                ' The wave task is aborted here because it holds ao0, which the DAC task also
                ' uses. The output must be released before SetDAC can drive the channel to zero.
                NI_Wave_Task.Control(TaskAction.Abort)
                NI_Wave_Task.Stop()
            Catch
            End Try
        End If


        If DacSpec = DAC_1 Then
            Try
                NI_Raster_Task.Control(TaskAction.Abort)
                NI_Raster_Task.Stop()
            Catch
            End Try
        End If

        SetDAC(DacSpec, 0)

        NIDaqMXWaveFormStop = True
    End Function

    ' ==============================================================================================================================
    ' COUNTER CONTROL 
    ' ==============================================================================================================================
    Function NIDaqMXStartCounter(ByVal CounterNumber As Int32) As Boolean

        ' 
        ' Starts Counter running
        ' 

        ' --- sets the counter to the first state -----------------------------------------------------------------------------
        NIDaqMXStartCounter = False
        Try
            ' Each Start counts again from the initial count of 0 set in NIDaqMXInitialiseDIO.
            If CounterNumber = CTR_0 Then
                NI_CTR0_Task.Start()
                ' The active flag is set only when Start did not throw.
                CTR_0Active = True
            End If
            If CounterNumber = CTR_1 Then
                NI_CTR1_Task.Start()
                CTR_1Active = True
            End If
        Catch
        End Try

        NIDaqMXStartCounter = True
    End Function

    ''' <summary>
    ''' This returns 0 if CounterNumber matches neither counter or the read fails, which cannot be
    ''' told apart from a true zero count.
    ''' </summary>
    Function NIDaqMXReadCounter(ByVal CounterNumber As Int32) As Int32

        ' 
        ' Read Counter
        ' 
        Try
            If CounterNumber = CTR_0 Then
                'UPGRADE_WARNING: Couldn't resolve default property of object CounterReader0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                NIDaqMXReadCounter = CounterReader0.ReadSingleSampleInt32()
            End If
            If CounterNumber = CTR_1 Then
                'UPGRADE_WARNING: Couldn't resolve default property of object CounterReader1. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                NIDaqMXReadCounter = CounterReader1.ReadSingleSampleInt32()
            End If
        Catch
        End Try
    End Function

    Function NIDaqMXStopCounter(ByVal CounterNumber As Int32) As Boolean
        ' 
        ' Stops Counter
        ' 

        NIDaqMXStopCounter = False
        Try
            If CounterNumber = CTR_0 Then
                NI_CTR0_Task.Stop()
                ' The flag is cleared only when Stop did not throw.
                CTR_0Active = False
            End If
            If CounterNumber = CTR_1 Then
                NI_CTR1_Task.Stop()
                CTR_1Active = False
            End If
            NIDaqMXStopCounter = True
        Catch
        End Try

    End Function

    ' *************************************************************************************************************************************
    ' READ/WRITE CHANNELS
    ' *************************************************************************************************************************************

    ' ==============================================================================================================================
    ' DIGITAL CHANNEL INPUT
    ' ==============================================================================================================================

    Function NIDaqMXDigitalIn() As Byte

        ' --- try to read digital port -----------------------------------------------------------------------------------------------
        Try
            'UPGRADE_WARNING: Couldn't resolve default property of object PortBReader.ReadSingleSamplePortByte. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            NIDaqMXDigitalIn = PortBReader.ReadSingleSamplePortByte()
        Catch
            ' A failed read returns 0, the same as all lines low.
            NIDaqMXDigitalIn = 0
        End Try

    End Function


    ' ==============================================================================================================================
    ' DIGITAL CHANNEL OUTPUT
    ' ==============================================================================================================================
    Function NIDaqMXDigitalOut(ByRef Address As Short, ByVal OutValue As Byte) As Boolean

        ' --- Digital Output -----------------------------------------------------------------------------------------
        ' Output 0 = Port 0 Port Control Mode Bits (Input/Output Modes) 15xx xxxx. PCMR 
        ' Output 1 = Port 0 DAC Mode Output DacMode Bit 157x xxxx Output to 0210 

        NIDaqMXDigitalOut = False
        ' Port B is configured as an input, so writes to it are ignored.
        Select Case Address
            Case PIO_A               'Digital I/O Write (Port 0, Byte 0=Port A,1=Port B and 2=Port C)
                Try
                    'UPGRADE_WARNING: Couldn't resolve default property of object PortAWriter.WriteSingleSamplePort. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    PortAWriter.WriteSingleSamplePort(True, OutValue)
                Catch
                End Try
                ' The shadow byte is updated even if the hardware write failed, so it holds the
                ' requested value rather than a confirmed one.
                mbytPortA = OutValue
            Case PIO_B               'Digital I/O Write (Port 0, Byte 0=Port A,1=Port B and 2=Port C)
                'do nothing
            Case PIO_C
                Try
                    'UPGRADE_WARNING: Couldn't resolve default property of object PortCWriter.WriteSingleSamplePort. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    PortCWriter.WriteSingleSamplePort(True, OutValue)
                Catch
                End Try
                mbytPortC = OutValue
                ' Now see how these set with door open Port A, B and C are Byte orientated
            Case PIO_DL             ' PortD  bit = 0  is output
                'do nothing
            Case PIO_DH             ' PortD  bit = 0  is output
                'do nothing
        End Select

        NIDaqMXDigitalOut = True

    End Function

    'configure Digital input ports, ports A, C, DL and DH and Set to ZERO
    Function NIDaqMXInitialiseDIO() As Boolean
        NIDaqMXInitialiseDIO = False         ' use this to initialise the digital port

        mbytPortA = &H0S
        mbytPortB = &H0S
        mbytPortC = &H0S
        mbytPortDH = &HC7S
        mbytPortDL = &HFFS
        ' The word is the DH byte followed by the DL byte, &HC7 and &HFF.
        mwordPortD = &HC7FF

        Try
            ' Port0 and port2 are outputs and port1 is an input, each handled as a whole byte.
            NI_PortA_Task.DOChannels.CreateChannel("Dev2/port0", "PortA", ChannelLineGrouping.OneChannelForAllLines)
            NI_PortB_Task.DIChannels.CreateChannel("Dev2/port1", "PortB", ChannelLineGrouping.OneChannelForAllLines)
            NI_PortC_Task.DOChannels.CreateChannel("Dev2/port2", "PortC", ChannelLineGrouping.OneChannelForAllLines)

            NI_DAC0_Task.AOChannels.CreateVoltageChannel("Dev2/ao0", "DAC0", Setup.IORefVolts * (-1), Setup.IORefVolts, AOVoltageUnits.Volts)
            NI_DAC1_Task.AOChannels.CreateVoltageChannel("Dev2/ao1", "DAC1", Setup.IORefVolts * (-1), Setup.IORefVolts, AOVoltageUnits.Volts)

            ' The wave and raster tasks use the same physical outputs as DAC0 and DAC1. Only one
            ' task per output can run at a time, which is why NIDaqMXSetDAC and
            ' NIDaqMXWaveFormStop abort the wave task first.
            NI_Wave_Task.AOChannels.CreateVoltageChannel("Dev2/ao0", "DAC0", Setup.IORefVolts * (-1), Setup.IORefVolts, AOVoltageUnits.Volts)
            NI_Raster_Task.AOChannels.CreateVoltageChannel("Dev2/ao1", "DAC1", Setup.IORefVolts * (-1), Setup.IORefVolts, AOVoltageUnits.Volts)

            ' The counters count rising edges upward from 0.
            NI_CTR0_Task.CIChannels.CreateCountEdgesChannel("Dev2/ctr0", "CTR0", CICountEdgesActiveEdge.Rising, 0, CICountEdgesCountDirection.CountUp)
            NI_CTR1_Task.CIChannels.CreateCountEdgesChannel("Dev2/ctr1", "CTR1", CICountEdgesActiveEdge.Rising, 0, CICountEdgesCountDirection.CountUp)

            'counter 0 terminal set
            NI_CTR0_Task.CIChannels("CTR0").CountEdgesTerminal = "/Dev2/PFI6"
        Catch
        End Try

        ' set digital output ports
        Try

            ' The output ports are written only after their channels exist. If channel creation
            ' failed above, the writes fail silently inside NIDaqMXDigitalOut.
            NIDaqMXDigitalOut(PIO_A, mbytPortA)
            NIDaqMXDigitalOut(PIO_C, mbytPortC)

            If Setup.SoftwareApplication = "UMIS" AndAlso Setup.IOBrand <> "DB1000" Then
                NIDaqMXDigitalOut(PIO_DH, mbytPortDH)
                NIDaqMXDigitalOut(PIO_DL, mbytPortDL)
            End If
            NIDaqMXInitialiseDIO = True        ' use this to initialise the digital port
        Catch
            NIDaqMXInitialiseDIO = False         ' use this to initialise the digital port
        End Try
    End Function


    Function NIDaqMXSetDAC(ByVal DACSpec As Int32, ByVal Volts As Single) As Boolean
        ' 
        ' Outputs Value To Selected DAC Channel
        '   May be extended in the future to include settings to range See   
        ' 
        NIDaqMXSetDAC = False

        Try
            ' The continuous wave on ao0 must be aborted first, or the single-sample write to the
            ' same output cannot run.
            If DACSpec = DAC_0 Then
                ' stop continuous wave output if active
                NI_Wave_Task.Control(TaskAction.Abort)
                NI_Wave_Task.Stop()
                'UPGRADE_WARNING: Couldn't resolve default property of object DacWriter0.WriteSingleSample. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DacWriter0.WriteSingleSample(True, CDbl(Volts))
                ' This waits for the single value to be written before returning.
                NI_DAC0_Task.WaitUntilDone()
            End If
            If DACSpec = DAC_1 Then

                ' stop continuous wave output if active
                NI_Raster_Task.Control(TaskAction.Abort)
                NI_Raster_Task.Stop()
                'UPGRADE_WARNING: Couldn't resolve default property of object DacWriter1.WriteSingleSample. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                DacWriter1.WriteSingleSample(True, CDbl(Volts))
                NI_DAC1_Task.WaitUntilDone()
            End If
        Catch
        End Try

        NIDaqMXSetDAC = True

    End Function

#End If

End Module
