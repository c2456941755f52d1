' Writes the instrument's configuration, taken from the shared Setup, ForceSensor, DepthSensor,
' AISensor, TempSensor, OptionSensor and Actuator objects, to a text file with one value per line
' followed by a comma, a tab and a label. The file is always overwritten. When it does not exist
' yet, a verbose call asks the user whether to create it, and declining sets the shared
' gblProcessCancelled flag so that nothing is written. Rows carry no key apart from their trailing
' label text, so inserting, removing or reordering any line moves every value after it. A verbose
' call reports success both in a message box and in the activity log.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Module mod_FileIO

    ''' <summary>
    ''' SaveFile is rewritten in full. Verbose chooses between asking the user and creating the file
    ''' silently, and decides whether a successful save is announced.
    ''' </summary>
    Public Sub SaveInstrumentParameters(ByVal SaveFile As String, ByVal Verbose As Boolean)

        ' The writer is left as Nothing only in the cancel branch, and the With block below runs
        ' only when the save was not cancelled, so it always works on an open writer.
        Dim FileReference As System.IO.StreamWriter = Nothing

        ' The flag is reset at entry so that a cancellation left over from an earlier call cannot
        ' block this save. After the call returns, True means the user declined to create the
        ' file.
        gblProcessCancelled = False

        ' An existing file is overwritten without a prompt, even in verbose mode.
        If My.Computer.FileSystem.FileExists(SaveFile) = True Then

            ' Passing False for append truncates the file, so all previous content is discarded
            ' before the new rows are written.
            FileReference = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)

        Else

            ' Only a verbose call asks before creating a new file. A non-verbose call creates it
            ' directly.
            If Verbose = True Then

                ' Cancel is the only answer that stops the save. OK falls through to create the
                ' file.
                If DisplayMessage(SaveFile & " not found. Create?", MsgBoxStyle.OkCancel, "Attention") = MsgBoxResult.Cancel Then
                    FileReference = Nothing
                    gblProcessCancelled = True
                Else
                    FileReference = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
                End If

            Else

                ' A silent call creates the missing file without any user interaction.
                FileReference = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)

            End If

        End If

        ' Every row is written only when no cancellation happened above. A cancelled call returns
        ' without touching the disk and without showing any message.
        If gblProcessCancelled = False Then

            With FileReference

                ' Each data row is the value, a comma, a tab, a space and the label. For example,
                ' an owner value of "Lab A" produces the row "Lab A,<tab> Owner".
                .WriteLine(Setup.InstrumentOwner & ",	 Owner")
                ' Int applied to a Boolean flag writes the Visual Basic numeric value of the
                ' Boolean, -1 for True and 0 for False, rather than the words True or False.
                .WriteLine(Int(Setup.InstrumentHardwareFitted) & ",	 Hardware enabled")
                .WriteLine(Int(Setup.InstrumentAdvancedUser) & ",	 Advanced user")
                ' Numeric values become text through the & operator, which formats them using the
                ' current culture's number settings.
                .WriteLine(Setup.TimingFactor & ",	 Timing Factor for wait periods")
                .WriteLine(Setup.CustomerNumber & ",	 Customer Number")
                .WriteLine(Int(Setup.InstrumentAutoAnalyse) & ",	 AutoAnalyse")

                ' Section marker rows start with "*" and still contain a comma, so they split into
                ' two fields just like data rows.
                .WriteLine("* Software,*************************************")
                .WriteLine(Setup.SoftwareVersion & ",	 Software version")
                .WriteLine(Setup.SoftwareBuildDate & ",	 Build date")
                .WriteLine(Setup.SoftwareDataFolder & ",	 Data folder")
                .WriteLine(Setup.SoftwareAreaFolder & ",	 Area folder")
                .WriteLine(Setup.SoftwareLastFile & ",	 Last file opened")
                ' The Computer ID slot is written as a space with a label, so the slot keeps its
                ' position even though no value is saved for it. The Registration key row below is
                ' handled the same way.
                .WriteLine(" ,	 Computer ID")
                .WriteLine(Setup.SoftwareLanguage & ",	 Software language")
                .WriteLine(Setup.SoftwareNumberSessions & ",	 Number of sessions")
                .WriteLine(Setup.SoftwareDateLastUsed & ",	 Date last used")
                .WriteLine(Setup.SoftwareMaintenance & ",	 Maintenance messages")
                .WriteLine(" ,	 Registration key")
                .WriteLine(Setup.SoftwareApplication & ",	 Application")
                .WriteLine(Int(Setup.SoftwareCleanExit) & ",	 Clean exit")
                .WriteLine(Setup.SoftwareLicence & ",	L") 'L to maintain compatibility
                .WriteLine(Setup.SoftwareUserDetails & ",	 User Details")
                .WriteLine(Int(Setup.SoftwareRelativePaths) & ",	 Relative paths")

                ' Force sensor settings begin here without a section marker. Their position right
                ' after the Software block is what places them.
                .WriteLine(ForceSensor.SensorID & ",	 Force sensor ident")
                .WriteLine(ForceSensor.SensorRange & ",	 Force range")
                .WriteLine(ForceSensor.Stability & ",	 Stability tolerance")
                .WriteLine(ForceSensor.Compliance & ",	 Compliance of force sensor")
                .WriteLine(Int(ForceSensor.FilterOn) & ",	 Force filter On/Off")
                .WriteLine(ForceSensor.RangeCalFactor_A & ",	 Calibration factor A")
                .WriteLine(ForceSensor.RangeCalFactor_B & ",	 Calibration factor B")
                .WriteLine(ForceSensor.OffsetKP & ",	 ForceOffset KP")
                .WriteLine(ForceSensor.TareTolerance & ",	 Tare tolerance")
                ' An Actuator value sits between force sensor rows. The order follows file
                ' position, not the object each value comes from.
                .WriteLine(Actuator.ComparatorTolerance & ",	 Comparator window")
                .WriteLine(ForceSensor.RangeCalFactor_C & ",	 Calibration factor C")
                .WriteLine(DepthSensor.SensorID & ",	Depth sensor identification ")
                .WriteLine(DepthSensor.SensorRange & ",	 Depth range")
                .WriteLine(DepthSensor.Stability & ",	 Stability tolerance")
                .WriteLine(DepthSensor.Compliance & ",	 Compliance of depth sensor")
                .WriteLine(Int(DepthSensor.FilterOn) & ",	 Depth filter On/Off")
                .WriteLine(DepthSensor.RangeCalFactor_A & ",	 Calibration factor A")
                .WriteLine(DepthSensor.RangeCalFactor_B & ",	 Calibration factor B")
                .WriteLine(DepthSensor.OffsetKP & ",	 DepthOffset KP")
                .WriteLine(DepthSensor.TareTolerance & ",	 Tare tolerance")
                ' Label text is written literally and is not derived from the field.
                ' AISensor.SensorRange fills the row labelled "ADC Channel factor B", so the row's
                ' position is what identifies the value.
                .WriteLine(AISensor.ChannelFiltered & ",	 ADC channel (Fine)")
                .WriteLine(AISensor.RangeCalFactor_A & ",	 ADC channel factor A")
                .WriteLine(AISensor.SensorRange & ",	 ADC Channel factor B")
                .WriteLine(Setup.IOBrand & ",	 ADC IOBrand of card")
                .WriteLine(Setup.IORefVolts & ",	 Reference voltage")
                .WriteLine(Setup.IOPowerLineFrequency & ",	 Power line frequency")
                .WriteLine(Int(AISensor.SensorInstalled) & ",	 AI Input installed")
                .WriteLine(Setup.IODacType & ",	 DAC number of bits")
                .WriteLine(Setup.SensorSettlingTime & ",	 SensorSettlingTime")
                .WriteLine(Int(TempSensor.SensorInstalled) & ",	 Temp sensor installed")
                .WriteLine(ForceSensor.ContactTolerance & ",	 Force channel contact tolerance")
                .WriteLine(Setup.ContactBufferSize & ",	 Contact buffer size")
                .WriteLine(TempSensor.ChannelFiltered & ",	 Temp Channel")
                .WriteLine(TempSensor.RangeCalFactor_A & ",	 Temp Cal Factor")
                .WriteLine(Setup.ContactBufferAdjustmentFactor & ",	 Contact buffer adjustment factor ")

                .WriteLine(Actuator.ComparatorTimeBase & ",	 Timebase for Comparator loop")
                .WriteLine("* Wave,*****************************************")
                .WriteLine(Setup.WaveDefaultType & ",	 Default wave type")
                .WriteLine(Setup.WaveDefaultFrequency & ",	 Default wave frequency")
                .WriteLine(Setup.WaveDefaultAmplitude & ",	 Default wave amplitude")
                .WriteLine(Int(Setup.ScanOptionFiltered) & ",	 Scan Channels Filtered - true")
                .WriteLine(Setup.WaveDiscriminator & ",	 Discriminator level")
                .WriteLine(Setup.RefIdent & ",	 Reference identification")
                ' Spacer rows of a space, a comma, a tab and a space keep a fixed number of lines
                ' between sections.
                .WriteLine(" ,	 ")

                .WriteLine("* Contact,**************************************")
                .WriteLine(Setup.StabilityForce & ",	 Contact force")
                .WriteLine(Int(Setup.TareOnContact) & ",	 Tare on contact")
                .WriteLine(" ,	 ")

                .WriteLine(DepthSensor.VoltsSurface & ",	 Depth channel surface volts")
                .WriteLine(Setup.DefaultBatchDelay & ",	 Default Batch Delay (hh:mm:ss)")
                .WriteLine(DepthSensor.SensorReference & ",	 Depth sensor reference position")
                .WriteLine(Setup.StageWorkingDistance & ",	 Working distance")
                .WriteLine(Setup.StageAutoFindSafetyLimit & ",	 Stage AutoFind Safety Limit")

                .WriteLine(" ,	 ")
                .WriteLine("* Motion,***************************************")
                .WriteLine(Setup.StageTiming & ",	 Stage timing")
                .WriteLine(Setup.StageLocation & ",	 Stage location")
                .WriteLine(Int(Setup.StageIgnoreLimits) & ",	 Ignore limits")
                .WriteLine(Setup.StageScopeSpacingX & ",	 Scope spacing X")
                .WriteLine(Setup.StageScopeSpacingY & ",	 Scope spacing Y")
                .WriteLine(Setup.StageAFMSpacingX & ",	 AFM Spacing X")
                .WriteLine(Setup.StageAFMSpacingY & ",	 AFM spacing Y")

                .WriteLine(" ,	 ")
                .WriteLine(Int(Setup.StageIgnorePanic) & ",	 Ignore panic")
                .WriteLine(Setup.HeadPosition & ",	 Head position")
                .WriteLine(Setup.StageAutoFindStep & ",	 Auto find step size")
                .WriteLine(ForceSensor.CollisionSensitivity & ",	 Collision sensitivity")
                .WriteLine(Setup.StageContactCompliance & ",	 Contact compliance")
                .WriteLine(Setup.SerialPort & ",	 Serial port")
                .WriteLine(Setup.SerialPortSettings & ",	 Serial port settings")
                .WriteLine(Setup.CalibratorType & ",	 Calibrator type")
                .WriteLine(Setup.CalibratorMassCal & ",	 Calibrator Mass calibration factor")
                .WriteLine(Setup.CalibratorDepthCal & ",	 Calibrator Depth calibration factor")
                .WriteLine(Setup.CalibratorForceCal & ",	 Calibrator Force cal")
                .WriteLine(Setup.FEDisplacementTolerance & ",	 FE Displacement tolerance")
                .WriteLine(Setup.FEResidualTolerance & ",	 FE Convergence tolerance")
                .WriteLine(Setup.FEMaximumIterations & ",	 FE Number of iterations")
                .WriteLine(Setup.FEZipTolerance & ",	 FE Zip tolerance")
                .WriteLine(Setup.FEProgram & ",	 FE Program")

                .WriteLine(" ,	 ")
                .WriteLine(OptionSensor.RangeMultiplierB & ",	 Scratch tester multiplier factor B")
                .WriteLine(OptionSensor.Stiffness & ",	 Scratch tester lateral stiffness")
                .WriteLine(OptionSensor.PresentRangeSwitch & ",	 Scratch tester range switch")
                .WriteLine(Int(OptionSensor.SensorInstalled) & ",	 Scratch tester installed")
                .WriteLine(OptionSensor.ChannelAmpGain & ",	 Amplifier gain")
                .WriteLine(OptionSensor.SensorRange & ",	 Range (total)")
                .WriteLine(OptionSensor.Compliance & ",	 Scratch tester compliance (um/mN)")
                ' The security level row has an empty label, so only its position identifies it.
                .WriteLine(Setup.SecurityLevel & ",	 ")

                .WriteLine("* Hardware,*************************************")
                .WriteLine(Actuator.DriverType & ",	 Actuator type")
                ' These placeholder rows have an empty value with no leading space, unlike the "
                ' ," spacers elsewhere. They still occupy one line each.
                .WriteLine(",	 ")
                .WriteLine(Actuator.DriverStroke & ",	 Actuator stroke")
                ' Four calibration slots are kept as empty rows. "Ramp Cal Slope" appears twice,
                ' so these labels cannot be used to tell rows apart.
                .WriteLine(",	 Ramp Cal Slope")
                .WriteLine(",	 Ramp Cal Slope")
                .WriteLine(",	 Wave Cal Slope")
                .WriteLine(",	 Wave Cal Intercept")
                .WriteLine(DepthSensor.DACOffsetCalFactorSlope & ",	 DOffset Cal Slope")
                .WriteLine(DepthSensor.DACOffsetCalFactorIntercept & ",	 DOffset Cal Intercept")
                .WriteLine(ForceSensor.DACOffsetCalFactorSlope & ",	 FOffset Cal Slope")
                .WriteLine(ForceSensor.DACOffsetCalFactorIntercept & ",	 FOffset Cal Intercept")
                .WriteLine(Actuator.DACRefCalFactor1 & ",	 Ref Cal Slope")
                .WriteLine(Actuator.DACRefCalFactor0 & ",	 Ref Cal Intercept")
                .WriteLine(ForceSensor.ChannelAmpGain & ",	 Force channel amplifier gain")
                .WriteLine(DepthSensor.ChannelAmpGain & ",	 Depth channel amplifier gain")
                .WriteLine(ForceSensor.RangeMultiplierB & ",	 Force range multiplier B")
                .WriteLine(DepthSensor.RangeMultiplierB & ",	 Depth range multiplier B")
                .WriteLine(Actuator.ComparatorGain & ",	 Comparator gain")
                .WriteLine(Actuator.DriverVoltageRange & ",	 Actuator Driver voltage range")
                ' The Boolean is written as -1 or 0 through Int, which matches the "-1 for
                ' positive" note in the label.
                .WriteLine(Int(Actuator.DriverCommandLogic) & ",	 Actuator Command Logic (-1 for positive)")
                .WriteLine(OptionSensor.DACOffsetCalFactorSlope & ",	 Option DAC Cal Slope")
                .WriteLine(OptionSensor.DACOffsetCalFactorIntercept & ",	 Option DAC Cal Intercept")
                .WriteLine(ForceSensor.RangeMultiplierC & ",	 Force channel range multipler C")
                .WriteLine(DepthSensor.RangeMultiplierC & ",	 Depth channel range multipler C")
                ' Eleven window rows follow in a fixed order, each tagged only by a short window
                ' name.
                .WriteLine(Setup.WindowStageMotion & ",	 Stage motion")
                .WriteLine(Setup.WindowAnalysis & ",	 Analysis")
                .WriteLine(Setup.WindowBatch & ",	 Batch")
                .WriteLine(Setup.WindowInstrument & ",	 Control")
                .WriteLine(Setup.WindowData & ",	 Data")
                .WriteLine(Setup.WindowMainMenu & ",	 Main Menu")
                .WriteLine(Setup.WindowManual & ",	 Manual")
                .WriteLine(Setup.WindowModelling & ",	 Modelling")
                .WriteLine(Setup.WindowPlot & ",	 Plot")
                .WriteLine(Setup.WindowScheduled & ",	 Scheduled")
                .WriteLine(Setup.WindowTheory & ",	 Theory")

                ' The DAC channel section holds six empty calibration rows, three per channel,
                ' listed from factor 2 down to factor 0.
                .WriteLine("* DAC Channel,*************************************")
                .WriteLine(",	 DAC Channel 0 Cal Factor 2")
                .WriteLine(",	 DAC Channel 0 Cal Factor 1")
                .WriteLine(",	 DAC Channel 0 Cal Factor 0")
                .WriteLine(",	 DAC Channel 1 Cal Factor 2")
                .WriteLine(",	 DAC Channel 1 Cal Factor 1")
                .WriteLine(",	 DAC Channel 1 Cal Factor 0")
                ' The spare section fills four rows with real values and then writes nine blank
                ' spacer rows, which reserve further positions at the end of the file.
                .WriteLine("* Spare entries,*************************************")
                .WriteLine(DepthSensor.RangeCalFactor_D & ",	 Depth Sensor Direct Range Cal Factor")
                .WriteLine(ForceSensor.RangeCalFactor_D & ",	 Force Sensor Direct Range Cal Factor")
                .WriteLine(Actuator.ComparatorOffset & ",	 Comparator offset (V)")
                .WriteLine(Setup.MainMenuTimerInterval & ",	Main Menu Timer Interval")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")
                .WriteLine(" ,	 ")

                ' Closing flushes the buffered rows to disk and releases the file before the
                ' success message is shown.
                .Close()

            End With

            ' The reference is dropped after closing, so the closed writer is not kept by this
            ' method.
            FileReference = Nothing

            ' Reporting happens only for verbose calls. A silent save gives no feedback apart from
            ' the file itself.
            If Verbose = True Then
                DisplayMessage(SaveFile & " saved.", MsgBoxStyle.Information, "Attention")
                ' The same "saved" text is recorded in the activity log using the colour held in
                ' State.LogTextColour.
                LogActivity(SaveFile & " saved.", False, False, False, State.LogTextColour)
            End If

        End If

    End Sub

End Module
