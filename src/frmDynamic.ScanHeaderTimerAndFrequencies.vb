Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmDynamic
    Inherits System.Windows.Forms.Form

    ' §4.3 Function to update scan data array just before saving the test to file
    ' This appends the scan conditions into the array
    '  This is just used to put the scan conditions into the scan array.  On saving, 
    '  write the individual fields into the scan data array, or the edited values will 
    ' be lost .   On saving the values get written into a file header, on loading the 
    ' values get read back into the global.
    Sub UpdateScanHeader()
        'Rewritten 06/02/2005
        With garrScanData
            ' Each call reads the current header in cell (0,0) and stores the result back into it,
            ' so every later field is written on top of the earlier ones. Fields 3 to 26 are
            ' filled here, separated by ";".
            .SetValue(WriteRecord(garrScanData(0, 0), Test.OscillateWaveType, 3, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.OscillateMaxFrequency, 4, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.OscillateWaveAmplitude, 5, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.OscillateMinFrequency, 6, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.OscillateResolution, 7, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.OscillateComment), 8, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.DynamicRefTransReal), 9, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.DynamicRefTransImag), 10, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.PlateGap, 11, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.PlateDiameter, 12, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.SpecimenDensity, 13, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.DetailTemperature), 14, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.AcquisitionControlMethod), 15, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.OscillateScanAverages), 16, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.AreaFunctionFile), 17, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.DynamicReferenceFile), 18, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.IndenterType, 19, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.ProbeGaugeFactorReal, 20, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.ProbeGaugeFactorImag, 21, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.AcquisitionFReference, 22, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.AcquisitionDReference, 23, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), Test.OscillateScanDt, 24, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.OscillateTimeOfTest), 25, ";"), 0, 0)
            .SetValue(WriteRecord(garrScanData(0, 0), (Test.OscillateBatchTests), 26, ";"), 0, 0)
        End With
    End Sub
    'Rewritten 06/02/2005
    '18/11/03 Check for Analysis form if updating Theory screen
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim strFileName As String
        InstrumentTimer(("Disabled"))

        strFileName = SaveDiskFile(("Scan data file (*.scn)|*.scn"), GetFileName((State.TestScanFile)), False, False)
        If strFileName <> "" Then
            ' The scan file is stored as a relative folder plus the file name. The log file shares
            ' its base name with a .log extension.
            State.TestScanFile = GetRelativePath((strFileName), My.Computer.FileSystem.CurrentDirectory) & My.Computer.FileSystem.GetName(strFileName)
            State.TestLogFile = GetBaseName((State.TestScanFile), ".") & ".log"

            ' This gets the dynamic span Ke/Ce terms from the scan data array to the Test.Global
            Select Case Test.IndenterType
                Case "Spring"
                    ' The reference terms must be set before UpdateScanHeader runs so that header
                    ' fields 9 and 10 carry them. Spring keeps only a real part, read from
                    ' garrScanData(7, 1).
                    Test.DynamicRefTransReal = garrScanData(7, 1)
                    Test.DynamicRefTransImag = 0
                    DisplayMessage(("Note: 0Hz Spring reference stiffness: " & vbNewLine & VB6.Format(Test.DynamicRefTransReal, "###0.000#") & " mN/um"), 0, "Warning")
                    UpdateScanHeader()      'Rewritten 06/02/2005
                    ' UpdateScanHeader puts the header into row 0, which every branch saves. Spring
                    ' and Fluid have shown their note, so they save without the "saved" message.
                    SaveArray2ToFile(garrScanData, State.TestScanFile, False)
                Case "Fluid"
                    Test.DynamicRefTransReal = 0
                    Test.DynamicRefTransImag = garrScanData(8, 1)
                    DisplayMessage(("Note: Fluid reference Viscosity: " & vbNewLine & VB6.Format(Test.DynamicRefTransImag, "###0.000#") & " Pas"), 0, "Warning")
                    UpdateScanHeader()      'Rewritten 06/02/2005
                    SaveArray2ToFile(garrScanData, State.TestScanFile, False)
                Case Else
                    UpdateScanHeader()      'Rewritten 06/02/2005
                    SaveArray2ToFile(garrScanData, State.TestScanFile, True) 'Say it is saved
            End Select

            UpdateWindowCaptions()
            LogActivity(("Dynamic data file saved. " & State.TestScanFile), False, False, False, State.LogTextColour)
        Else
            ' A cancelled dialog clears the scan file and points logging back at IBIS.log.
            State.TestScanFile = ""
            State.TestLogFile = ("IBIS.log")
        End If

        'if not analysing data and not in theory screen reenable instrument timer
        If FormOpen(("Analysis")) Or FormOpen(("Modelling")) Or FormOpen(("Theory")) Then
        Else
            InstrumentTimer(("Enabled"))
        End If
    End Sub

    Private Sub cmdCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalculate.Click
        ' The previous progress text is kept so it can be restored whatever path the calculation
        ' takes.
        Dim strOldProgress As String = lblProgress.Text

        If OpenAreaFunctionFile(Test.AreaFunctionFile) Then
            InstrumentTimer(("Disabled"))
            Cursor.Current = Cursors.WaitCursor
            lblProgress.Text = "Calculating..."
            ' The transfer function is computed first. Equalisation is then applied on top of it
            ' only when the reference file checks out and the box is ticked.
            TransferFunction(garrScanData, 27, 29, 6)
            If CheckReferenceFile(Test.DynamicReferenceFile) Then
                If chkEqualise.Checked = True Then Equalise(garrScanData, 27, 29, 6)
            End If
            CalculateQuantity(garrScanData, chkAreaCorrection.Checked)
            PlotScanData(0)
            Cursor.Current = Cursors.Default
        End If

        ' This also runs when the area function file fails to open, so the timer can be enabled
        ' here without having been disabled above.
        If FormOpen(("Analysis")) Or FormOpen(("Modelling")) Or FormOpen(("Theory")) Then
        Else
            InstrumentTimer(("Enabled"))
        End If

        lblProgress.Text = strOldProgress
    End Sub
    ''' <summary>
    ''' Keeps time for the circular countdown of one scan, reporting once per second. The timer
    ''' window belongs to the form's thread (default form instances are kept per thread), so the
    ''' worker only reports and bwTimer_ProgressChanged shows and moves the window there.
    ''' </summary>
    Public Sub bwTimer_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwTimer.DoWork
        Dim k As Int32
        Dim my_arg = CType(e.Argument, ThreadParameterObject)

        ' The loop is inclusive from 0, so it makes Abs(TimeBase) + 1 passes of about one second
        ' each; a TimeBase of 10 gives 11 passes.
        For k = 0 To Math.Abs(my_arg.TimeBase)
            bwTimer.ReportProgress(k, my_arg)
            Wait(1) ' wait 1 second
        Next k
    End Sub

    ''' <summary>
    ''' Runs on the form's thread: shows the circular countdown at the first report and moves the
    ''' pointer at each. The label shows TimePeriod while the pointer is positioned against
    ''' TimeBase.
    ''' </summary>
    Private Sub bwTimer_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwTimer.ProgressChanged
        Dim k As Int32 = e.ProgressPercentage
        Dim my_arg = CType(e.UserState, ThreadParameterObject)
        If k = 0 Then
            frmCircularTimer.Show()
            frmCircularTimer.lblScanNumber.Text = " "
            frmCircularTimer.lblProgress.Text = "Scanning..."
            frmCircularTimer.Text = "Scanning..."
            ' The scan counter is only shown when more than one scan is being averaged.
            If my_arg.ScanAverages > 1 Then frmCircularTimer.lblScanNumber.Text = "Scan No. " & my_arg.ScanCount & "/" & my_arg.ScanAverages
        End If

        frmCircularTimer.lblProgress.Text = "Scanning " & k & " of " & my_arg.TimePeriod & " sec"
        frmCircularTimer.UsrCircularTimer1.PositionPointer(k, my_arg.TimeBase)
    End Sub

    Private Sub bwTimer_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwTimer.RunWorkerCompleted
        frmCircularTimer.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the maximum-frequency list for the current resolution and pulls
    ''' Test.OscillateMaxFrequency onto a value from the chain below.
    ''' </summary>
    Private Sub SetupFrequencyChoices()
        ' §4.4 Note the scanning range displayed is a function of Amplitude & Frequency & Time-Base
        Const mdblFrequencyLimit As Single = 140
        ' Set Frequency or max. Freq label
        If Test.OscillateWaveType = "Random" Then
            lblFrequency.Text = "Fmax"
        Else
            lblFrequency.Text = "Frequency"
        End If

        cmbOscillateMaxFrequency.Items.Clear()

        ' §4.4 Change to allow a finer resolution sub 8Hz
        ' Added some more option 23/1/05
        If 1024 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(1024 * Test.OscillateResolution))
        If 896 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(896 * Test.OscillateResolution))
        If 768 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(768 * Test.OscillateResolution))
        If 640 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(640 * Test.OscillateResolution))
        If 512 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(512 * Test.OscillateResolution))
        If 256 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(256 * Test.OscillateResolution))
        ' Added some more option 23/1/05
        If 128 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(128 * Test.OscillateResolution))
        If 96 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(96 * Test.OscillateResolution))
        If 64 * Test.OscillateResolution < mdblFrequencyLimit Then cmbOscillateMaxFrequency.Items.Add(CStr(64 * Test.OscillateResolution))
        ' The 8 × resolution > 6 test admits these small multiples only when the resolution is
        ' above 0.75 Hz, so at 0.1 Hz nothing below 6.4 Hz is offered.
        If (32 * Test.OscillateResolution < mdblFrequencyLimit) And (8 * Test.OscillateResolution > 6) Then cmbOscillateMaxFrequency.Items.Add(CStr(32 * Test.OscillateResolution))
        If (16 * Test.OscillateResolution < mdblFrequencyLimit) And (8 * Test.OscillateResolution > 6) Then cmbOscillateMaxFrequency.Items.Add(CStr(16 * Test.OscillateResolution))
        If (8 * Test.OscillateResolution < mdblFrequencyLimit) And (8 * Test.OscillateResolution > 6) Then cmbOscillateMaxFrequency.Items.Add(CStr(8 * Test.OscillateResolution))
        If (4 * Test.OscillateResolution < mdblFrequencyLimit) And (8 * Test.OscillateResolution > 6) Then cmbOscillateMaxFrequency.Items.Add(CStr(4 * Test.OscillateResolution))
        If (2 * Test.OscillateResolution < mdblFrequencyLimit) And (8 * Test.OscillateResolution > 6) Then cmbOscillateMaxFrequency.Items.Add(CStr(2 * Test.OscillateResolution))

        ' Changed to two Hz mininum 20/5/05
        ' If the global Max Frequency is not in the Max Frequency box then choose a suitable alternative value
        If Test.OscillateMaxFrequency >= 1024 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 1024 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 896 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 896 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 768 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 768 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 640 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 640 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 512 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 512 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 256 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 256 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 128 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 128 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 96 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 96 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 64 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 64 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 32 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 32 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 16 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 16 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 8 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 8 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 4 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 4 * Test.OscillateResolution
        ElseIf Test.OscillateMaxFrequency >= 2 * Test.OscillateResolution Then
            Test.OscillateMaxFrequency = 2 * Test.OscillateResolution
        Else
            Test.OscillateMaxFrequency = 2 * Test.OscillateResolution   'Sets low limit
        End If

        cmbOscillateMaxFrequency.Text = Test.OscillateMaxFrequency
    End Sub
    ''' <summary>
    ''' Sets the minimum frequency from the wave type and shows Fmax, the point or harmonic count,
    ''' and the scan time.
    ''' </summary>
    Sub DisplayScanConditions()
        ' Display an info message

        Select Case Test.OscillateWaveType
            Case "Random"
                ' This also overwrites OscillateMinFrequency, which the header stores as field 6.
                ' For Random the scan time is 1 / resolution (0.1 Hz gives 10 sec), and the
                ' harmonics count is Fmax / resolution (64 / 1 gives 64).
                Test.OscillateMinFrequency = Test.OscillateResolution
                lblScanConditions.Text = "Fmax: " & VB6.Format(Test.OscillateMaxFrequency, "##0.0# Hz @") _
                                   & VB6.Format(Test.OscillateResolution, "##0.0# Hz") _
                                   & vbNewLine & "Harmonics: " & VB6.Format(Test.OscillateMaxFrequency / Test.OscillateResolution, "###0") _
                                   & vbNewLine & "Scan Time: " & VB6.Format(1 / Test.OscillateMinFrequency, "##0.0## sec")
            Case Else
                ' For single-frequency waves the minimum equals the maximum, so the scan time is 1
                ' / Fmax (for example, 64 Hz gives about 0.0156 sec).
                Test.OscillateMinFrequency = Test.OscillateMaxFrequency
                lblScanConditions.Text = "Fmax: " & VB6.Format(Test.OscillateMaxFrequency, "##0.0# Hz ") _
                                   & vbNewLine & "Data points: " & VB6.Format(Test.OscillateMaxFrequency / Test.OscillateResolution, "###0") _
                                   & vbNewLine & "Scan Time: " & VB6.Format(1 / Test.OscillateMinFrequency, "##0.0#### sec")
        End Select
    End Sub

    Private Sub chkHiRes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHiRes.CheckedChanged
        If Not IsInitializing Then
            If chkHiRes.Checked Then
                ' The high-resolution box selects 0.1 Hz; otherwise the resolution is 1 Hz. The
                ' frequency list depends on the resolution, so it is rebuilt.
                Test.OscillateResolution = 0.1
            Else
                Test.OscillateResolution = 1
            End If
            SetupFrequencyChoices()

        End If
    End Sub

    Private Sub hsbAmplitude_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbAmplitude.Scroll
        If Not IsInitializing Then

            ' The scrollbar value is stored directly as the amplitude and shown as a percentage.
            Test.OscillateWaveAmplitude = hsbAmplitude.Value
            lblAmplitude.Text = VB6.Format(Test.OscillateWaveAmplitude, "##0.0") & "%"

        End If
    End Sub

    Private Sub txtPlateDiameter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlateDiameter.TextChanged
        If Not IsInitializing Then
            ' Val reads only the leading number, so "25mm" gives 25 and non-numeric text gives 0.
            Test.PlateDiameter = Val(txtPlateDiameter.Text)
        End If
    End Sub
End Class
