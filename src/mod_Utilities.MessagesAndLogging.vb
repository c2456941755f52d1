Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_Utilities

#Region "ProcessError Function"

    ''' <summary>
    ''' Returns the button code chosen in the dialog: 3 (abort) ends the program here, so callers
    ''' only ever see retry (4) or ignore (5).
    ''' </summary>
    Public Function ProcessError(ByRef ErrorNumber As Integer, ByRef ErrorDescription As String, ByRef ErrorSource As String, ByRef ErrorText As String) As Single

        'centralised error processing routine
        'displays a warning message - continue or quit
        Dim ErrorMessage As String, ErrorResult As Single

        'check to see if progress form is visible - if so unload it
        If frmProgress.Visible = True Then Call ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

        'display the error message
        ErrorMessage = "Error " & ErrorSource & " " & ErrorText & vbNewLine & "Error No. " & ErrorNumber & vbNewLine & "Description: " & ErrorDescription
        ' Button code 2 is vbAbortRetryIgnore.
        ErrorResult = DisplayMessage(ErrorMessage, 2, "Error")

        'process abort request
        If ErrorResult = 3 Then
            ' Force is ramped to zero before End, because End stops the program at once and runs
            ' no further cleanup.
            If Setup.InstrumentHardwareFitted = True Then Actuator.RampApply("Force", 0, "(None)", 0, False)
            End
        End If

        'return value
        ProcessError = ErrorResult

    End Function

#End Region

#Region "StopWatch Function"

    ''' <summary>
    ''' "Start" records the tick count and returns 0; any action other than Start, Stop or Read
    ''' returns 0 and leaves the state alone.
    ''' </summary>
    Public Function StopWatch(ByRef action As String) As Single

        Dim ElapsedTime As Single

        'stopwatch, accurate to + or - 10mS. reads the windows tickcount
        ElapsedTime = 0

        'process request
        Select Case action
            Case Is = "Start"
                State.TimeStart = My.Computer.Clock.TickCount
                State.TimeStop = 0

            ' Stop and Read behave alike and neither clears TimeStart, so repeated reads all
            ' measure from the same start. Ticks are milliseconds: start 1000, stop 3500 gives 2.5
            ' seconds.
            Case "Stop", "Read"
                State.TimeStop = My.Computer.Clock.TickCount
                'calculate elapsed time
                ElapsedTime = (CDbl(State.TimeStop) - CDbl(State.TimeStart)) / 1000
                'check for tickcount overflow and correct
                If ElapsedTime < 0 Then ElapsedTime = ElapsedTime + 4294967.296
        End Select

        'return value
        StopWatch = ElapsedTime

    End Function

#End Region

#Region "ConvertToPixel Function"

    ''' <summary>
    ''' Inverse of ConvertToValue apart from CInt rounding. For example, ValueZero 10, value 2.5,
    ''' scale 4, height 0, minimum 0 gives pixel 20.
    ''' </summary>
    Public Function ConvertToPixel(ByVal HeightValue As Single, ByVal ConvertValue As Single, ByVal ValueZero As Single, ByVal MinimumValue As Single, ByVal ScaleFactor As Single) As Integer
        'converts a value to a pixel value . . .
        ConvertToPixel = CInt(ValueZero + (ConvertValue * ScaleFactor) - HeightValue - (MinimumValue * ScaleFactor))
    End Function

#End Region

#Region "ConvertToValue"

    ''' <summary>
    ''' Undoes ConvertToPixel: pixel 20 with the same arguments gives 2.5. ScaleFactor must be
    ''' non-zero.
    ''' </summary>
    Public Function ConvertToValue(ByVal HeightValue As Single, ByVal PixelValue As Single, ByVal ValueZero As Single, ByVal MinimumValue As Single, ByVal ScaleFactor As Single) As Single
        'converts a pixel to an actual value
        ConvertToValue = (PixelValue - ValueZero + HeightValue + (MinimumValue * ScaleFactor)) / ScaleFactor
    End Function

#End Region

#Region "ShowProgress Function"

    Public Sub ShowProgress(Optional ByVal ProgressLower As Single = 0, Optional ByVal ProgressValue As Single = 0, Optional ByVal ProgressUpper As Single = 0, Optional ByVal Marker1 As Single = 0, Optional ByVal Marker2 As Single = 0, Optional ByVal ProgressCaption As String = "", Optional ByVal ProgressLabel As String = "", Optional ByVal ProgressValueLabel As String = "", Optional ByVal ChangeColour As Boolean = False)

        Dim ProgressFrequency As Single

        ProgressFrequency = ProgressUpper - ProgressLower

        With frmProgress

            'see if the request is to clear the progress bar
            If ProgressValue = 0 And ProgressFrequency = 0 Then
                frmProgress.Visible = False
                Exit Sub
            End If

            'show the progress form
            If frmProgress.Visible = False Then frmProgress.Visible = True

            'set the progess bar
            .UsrProgressBar.SetProgress(ProgressLower, ProgressValue, ProgressUpper, Marker1, Marker2, ChangeColour)

            If ProgressCaption <> "" Then .Text = ProgressCaption

            'set the progress bar text
            If ProgressLabel <> "" Then .lblProgress.Text = ProgressLabel

            'set the progress bar value label
            If ProgressValueLabel <> "" Then
                .lblProgressValueLabel.Text = ProgressValueLabel
            Else
                .lblProgressValueLabel.Text = ""
            End If

            'refresh progress form
            .Refresh()

        End With

    End Sub

#End Region

#Region "Display Message Function"

    Public Function DisplayMessage(ByRef MessagePrompt As String, Optional ByRef ButtonCode As Integer = 0, Optional ByRef BoxTitle As String = "Attention") As Integer

        Dim SoundFile As String

        'unload any displayed message box
        If frm_MessageBox.Visible = True Then frm_MessageBox.Close()

        'load the message box and set the actions of the buttons
        With frm_MessageBox

            'set up the message and display
            .lblPrompt.Text = MessagePrompt

            Select Case ButtonCode

                ' Exclamation and critical styles get a single OK button, the same as vbOKOnly.
                Case vbOKOnly, vbExclamation, vbCritical

                    .cmdOK.Visible = True
                    .cmdAbort.Visible = False
                    .cmdCancel.Visible = False
                    .cmdIgnore.Visible = False
                    .cmdNo.Visible = False
                    .cmdRetry.Visible = False
                    .cmdYes.Visible = False
                    .cmdOK.Left = (.Width / 2) - (.cmdOK.Width / 2)

                Case vbOKCancel

                    .cmdOK.Visible = True
                    .cmdAbort.Visible = False
                    .cmdCancel.Visible = True
                    .cmdIgnore.Visible = False
                    .cmdNo.Visible = False
                    .cmdRetry.Visible = False
                    .cmdYes.Visible = False
                    ' Two-button layouts meet at the centre line; this relies on the buttons
                    ' having equal widths.
                    .cmdOK.Left = (.Width / 2) - (.cmdOK.Width)
                    .cmdCancel.Left = (.Width / 2)

                Case vbYesNo

                    .cmdOK.Visible = False
                    .cmdAbort.Visible = False
                    .cmdCancel.Visible = False
                    .cmdIgnore.Visible = False
                    .cmdNo.Visible = True
                    .cmdRetry.Visible = False
                    .cmdYes.Visible = True
                    .cmdYes.Left = (.Width / 2) - (.cmdYes.Width)
                    .cmdNo.Left = (.Width / 2)

                Case vbYesNoCancel

                    .cmdOK.Visible = False
                    .cmdAbort.Visible = False
                    .cmdCancel.Visible = True
                    .cmdIgnore.Visible = False
                    .cmdNo.Visible = True
                    .cmdRetry.Visible = False
                    .cmdYes.Visible = True
                    ' The middle button is centred and the outer two sit on either side of it,
                    ' again assuming equal widths.
                    .cmdYes.Left = (.Width / 2) - (.cmdYes.Width + (.cmdNo.Width / 2))
                    .cmdNo.Left = (.Width / 2) - (.cmdNo.Width / 2)
                    .cmdCancel.Left = (.Width / 2) + (.cmdNo.Width / 2)

                Case vbAbortRetryIgnore

                    .cmdOK.Visible = False
                    .cmdAbort.Visible = True
                    .cmdCancel.Visible = False
                    .cmdIgnore.Visible = True
                    .cmdNo.Visible = False
                    .cmdRetry.Visible = True
                    .cmdYes.Visible = False
                    .cmdAbort.Left = (.Width / 2) - (.cmdAbort.Width + (.cmdRetry.Width / 2))
                    .cmdRetry.Left = (.Width / 2) - (.cmdRetry.Width / 2)
                    .cmdIgnore.Left = (.Width / 2) + (.cmdIgnore.Width / 2)

                Case Else

                    ' Only OK is made visible here; the other buttons keep whatever visibility the
                    ' previous call left.
                    .cmdOK.Visible = True

            End Select

        End With

        'play the warning sound
        If BoxTitle = "Warning" Then
            ' The sound plays only when the title is exactly "Warning", and it expects CHORD.WAV
            ' in the application folder.
            SoundFile = My.Application.Info.DirectoryPath + "\CHORD.WAV"
            PlaySound(SoundFile)
        End If

        'show the message bux
        frm_MessageBox.ShowDialog()

        'set the return value
        DisplayMessage = State.Msg_MessageResponse

    End Function

#End Region

#Region "Display Message Function"

    'as above but without the option to respond to a question
    Public Function ShowMessage(ByRef MessagePrompt As String, ByRef BoxTitle As String) As Single

        Dim SoundFile As String

        'load the message box
        With frm_MessageBox

            .lblPrompt.Text = MessagePrompt
            .cmdOK.Visible = False
            .cmdAbort.Visible = False
            .cmdCancel.Visible = False
            .cmdIgnore.Visible = False
            .cmdNo.Visible = False
            .cmdRetry.Visible = False
            .cmdYes.Visible = False

        End With

        'play the warning sound if the box is used as a warning
        If BoxTitle = "Warning" Then
            SoundFile = My.Application.Info.DirectoryPath + "\CHORD.WAV"
            PlaySound(SoundFile)
        End If

        'show the message box - if required
        If MessagePrompt = "" Then
            ' Closed rather than hidden: a box shown modeless and hidden cannot be shown modally
            ' again under Mono, so the next DisplayMessage takes a fresh one.
            frm_MessageBox.Close()
        Else
            frm_MessageBox.Show()
            frm_MessageBox.Refresh()
        End If

    End Function

#End Region

#Region "PercentChange Function"

    Public Function PercentChange(ByRef TestValue As Single, ByRef BaseValue As Single) As Single

        'returns the percentage change of TestValue from BaseValue
        If BaseValue = 0 Then
            ' 999 is returned for a zero base instead of dividing by zero. Otherwise 110 against a
            ' base of 100 gives 10.
            PercentChange = 999
        Else
            PercentChange = ((TestValue - BaseValue) / BaseValue) * 100
        End If

    End Function

#End Region

#Region "Numberformat Function"

    Public Function Numberformat(ByRef NumberToFormat As Single) As String

        'formats a number for display or output to file,
        'ensuring correct significant figures and some
        'attempt at a common format

        'remove the sign
        Select Case Math.Abs(NumberToFormat)
            'Is between or equal to 1000 and above, for example it could be 1200
            Case Is >= 1000
                Numberformat = VB6.Format(NumberToFormat, "####0.0")

                'Is between or equal to 100 and 1000, for example it could be 120
            Case Is >= 100
                Numberformat = VB6.Format(NumberToFormat, "###0.0")

                'Is between or equal to 10 and 100, for example it could be 12
            Case Is >= 10
                Numberformat = VB6.Format(NumberToFormat, "##0.00")

                'Is between 1 and 10
            Case Is >= 1
                Numberformat = VB6.Format(NumberToFormat, "#0.00")

                'Is between 0.1 and 1
            Case Is >= 0.1
                ' The 0.1 and 0.01 bands both use three decimals, so 0.0456 gives "0.046".
                Numberformat = VB6.Format(NumberToFormat, "#0.000")

                'Is between 0.01 and 0.1
            Case Is >= 0.01
                Numberformat = VB6.Format(NumberToFormat, "#0.000")

                'Is between 0.001 and 0.01
            Case Is >= 0.001
                Numberformat = VB6.Format(NumberToFormat, "#0.0000")

                'Is between 0.0001 and 0.001
            Case Is >= 0.0001
                Numberformat = VB6.Format(NumberToFormat, "#0.00000")

                'Is between 0.00001 and 0.0001
            Case Is >= 0.00001
                Numberformat = VB6.Format(NumberToFormat, "#0.000000")

            Case Else
                ' Zero and anything smaller than 0.00001 in size comes out as "0.00".
                Numberformat = VB6.Format(NumberToFormat, "0.00")

        End Select

    End Function

#End Region

#Region "ColourLookup Procedure"

    Public Function ColourLookup(ByVal Colour As Short) As System.Drawing.Color

        'returns an index color value from the code given by FindObject Method.
        ColourLookup = Color.Black

        'Adjust colour code from 11-20 and 21-30 to the vb colour codes.
        While Colour > 10
            ' Codes above 10 are reduced in steps of 10, so 15 and 25 both map to 5. Exact
            ' multiples of 10 end at 10, and negative codes fall to black.
            Colour = Colour - 10
        End While

        'Set the color index value.
        Select Case Colour
            Case 0
                ColourLookup = Color.Black
            Case 1
                ColourLookup = Color.DarkBlue
            Case 2
                ColourLookup = Color.DarkCyan
            Case 3
                ColourLookup = Color.DarkGoldenrod
            Case 4
                ColourLookup = Color.DarkGray
            Case 5
                ColourLookup = Color.DarkGreen
            Case 6
                ColourLookup = Color.DarkKhaki
            Case 7
                ColourLookup = Color.DarkMagenta
            Case 8
                ColourLookup = Color.DarkOliveGreen
            Case 9
                ColourLookup = Color.DarkOrange
            Case Else
                ColourLookup = Color.Black
        End Select

    End Function

#End Region

#Region "Eta Function"

    '1 .. Case of a smooth ring.
    '0 .. Case of a Stiff membrane

    Public Function Eta(ByVal Index As Single) As Single

        Dim dbl As Single
        On Error GoTo LocalError

        Eta = 1
        ' Index at or below 1 gives 0, as does any runtime error. Index 2 gives dbl 1 and 2*(1 -
        ' 2/pi), about 0.727.
        If Index > 1 Then
            dbl = 1 / (Index - 1)
            Eta = ((1 + dbl) / dbl) * (1 - ((2 * Gamma((0.5 * dbl) + 0.5)) / (dbl * Math.Sqrt(Math.PI) * Gamma(0.5 * dbl))))
        Else
            Eta = 0
        End If
        Exit Function

LocalError:
        Eta = 0

    End Function
#End Region

#Region "Gamma Function"

    'stackoverflow.com/questions/2280465/gamma-function

    Public Function Gamma(ByVal n As Single) As Single

        On Error GoTo LocalError

        'Calculates the gamma function.

        Gamma = 0


        ' Exact Single matches pick up the closed forms for 0.5, 1, 1.5 and 2. Any other value
        ' uses the Stirling approximation of (n-1)!, which a positive argument below 20 reaches
        ' through Gamma(n) = Gamma(n + 1) / n.
        Select Case n

            ' for half-integers, where the gamma function has closed forms.

            Case 1.5
                Gamma = 0.5 * Math.Sqrt(Math.PI)

            Case 1, 2

                Gamma = 1

            Case 0.5

                Gamma = Math.Sqrt(Math.PI)

            Case Else

                '   for larger values. Arguments 20 to 30 should be enough for single precision

                If n > 0 And n < 20 Then
                    Gamma = Gamma(n + 1) / n
                Else
                    Gamma = Math.Sqrt(2 * Math.PI * (n - 1)) * (n - 1) ^ (n - 1) * Math.Exp(-(n - 1))
                End If

        End Select

        Exit Function

LocalError:
        Gamma = 0

    End Function

#End Region

#Region "ResidualStress Function"

    'Sigma = 2*Ea * Ta * (Hb-ha)^2 / (3*(1-Nu) * TA * Span^2)

    Public Function ResidualStress(ByRef Span As Single, ByRef TA As Single, ByRef TB As Single, ByRef ha As Single, ByRef HB As Single, ByRef NuSpecimen As Single, ByRef ESpecimen As Single) As Single

        ' A zero span, a zero TA or Nu equal to 1 would divide by zero, so 0 is returned instead.
        If Span <> 0 And TA <> 0 And NuSpecimen <> 1 Then
            ' The numerator uses TB, not TA. For example, E 3, TB 1, HB-ha 1, Nu 0.5, TA 1 and
            ' span 10 give 6/150 = 0.04.
            ResidualStress = (2 * ESpecimen * TB * (HB - ha) ^ 2) / (3 * (1 - NuSpecimen) * TA * Span ^ 2)
        Else
            ResidualStress = 0
        End If

    End Function

#End Region

#Region "LogActivity Sub"

    Public Sub LogActivity(ByRef Message As String, Optional ByRef ClearFirst As Boolean = False, Optional ByRef WriteToFile As Boolean = False, Optional ByRef BoldText As Boolean = False, Optional ByVal ColourOfText As Color = Nothing)

        Dim LogFile As System.IO.StreamWriter
        Dim FontBold As Font, FontRegular As Font, FontItalic As Font
        Dim LinesOfText As Integer

        'a central routine to write log messages to the activity log and
        'to a log file, and change font or colour

        On Error GoTo Local_Error

        'set up font
        FontBold = New Font("Arial", 8, FontStyle.Bold)
        FontRegular = New Font("Arial", 8, FontStyle.Regular)
        FontItalic = New Font("Arial", 8, FontStyle.Italic)

        'open the file for writing
        If WriteToFile = True Then
            ' An existing file is appended to unless ClearFirst is set; ClearFirst, or a missing
            ' file, starts the file afresh.
            If My.Computer.FileSystem.FileExists(State.TestLogFile) And Not (ClearFirst) Then
                LogFile = My.Computer.FileSystem.OpenTextFileWriter(State.TestLogFile, True)
            Else
                LogFile = My.Computer.FileSystem.OpenTextFileWriter(State.TestLogFile, False)
            End If
        Else
            LogFile = Nothing
        End If

        'get a handle to the actual Main form
        With frmMainMenu

            'clear existing text if required
            If ClearFirst = True Then .txtActivityLog.Text = ""

            'check number of lines in activity log textbox
            'remove first line if now > 60 lines
            LinesOfText = .txtActivityLog.Lines.Count
            ' Only one line is removed per call, which holds the box near 60 lines. The +1 takes
            ' the line's newline as well.
            If LinesOfText > 60 Then
                .txtActivityLog.Select(0, Len(.txtActivityLog.Lines(0)) + 1)
                .txtActivityLog.SelectedRtf = ""
            End If

            ' The caret is moved to the end so that colour and font apply only to the text
            ' inserted next.
            .txtActivityLog.SelectionStart = Len(.txtActivityLog.Text)
            If ColourOfText.IsEmpty Then ColourOfText = State.LogTextColour
            .txtActivityLog.SelectionColor = ColourOfText

            If BoldText = True Then
                .txtActivityLog.SelectionFont = FontBold
            Else
                .txtActivityLog.SelectionFont = FontRegular
            End If

            'add the message string to the Results Textbox
            .txtActivityLog.SelectedText = Message & vbNewLine

            'move the cursor to the end of the text in the Results Textbox
            .txtActivityLog.SelectionStart = Len(.txtActivityLog.Text)
            .txtActivityLog.ScrollToCaret()

        End With

        'should the text be written to file too?
        If WriteToFile = True Then
            LogFile.WriteLine(Message)
            ' The file is closed after every message, so each line is on disk before the next
            ' call.
            LogFile.Close()
            LogFile = Nothing
        End If

        ' The selected font stays with the text box; the other two are released.
        If BoldText = True Then FontRegular.Dispose() Else FontBold.Dispose()
        FontItalic.Dispose()

        'all done
        Exit Sub

Local_Error:

        If ProcessError(Err.Number, Err.Description, Err.Source, "Logging activity ") = 5 Then Resume Next

    End Sub

#End Region

#Region "LogLayoutArray Sub"

    Public Sub LogLayoutArray(ByRef IndentationNumber As Integer)

        Dim I As Integer
        Dim FontBold As Font, FontRegular As Font, FontItalic As Font
        Dim LinesOfText As Integer
        Dim Message As String

        'a central routine to write the layout array to the map text box

        On Error GoTo Local_Error

        'set up font
        FontBold = New Font("Arial", 8, FontStyle.Bold)
        FontRegular = New Font("Arial", 8, FontStyle.Regular)
        FontItalic = New Font("Arial", 8, FontStyle.Italic)

        ' The box is rebuilt from scratch each time: row 0 is joined unformatted, and rows 1 to
        ' UBound are formatted.
        With frmStatic

            .txtMap.Text = ""

            'start with the parent
            'label, upper height limit, base height, Centre Wall Height, upper thickness, base thickness, jump height, hole number
            .txtMap.Text = garrLayout(0, 0) + "," + garrLayout(1, 0) + "," + garrLayout(2, 0) + "," + garrLayout(3, 0) + "," + garrLayout(4, 0) + "," + garrLayout(5, 0) + vbNewLine

            'Check the number of lines in Map.txtmap textbox
            LinesOfText = .txtMap.Lines.Count

            'Remove first line if now > 60 lines
            If LinesOfText > 60 Then
                .txtMap.Select(1, Len(.txtMap.Lines(0)))
                .txtMap.SelectedRtf = ""
            End If

            .txtMap.SelectionStart = Len(.txtMap.Text)
            .txtMap.SelectionColor = State.LogTextColour

            'now loop through the remaining segments, starting with the second lines
            'label, upper height limit, base height, Centre Wall Height, upper thickness, base thickness, jump height, hole number
            For I = 1 To UBound(garrLayout, 2)

                'prepare the message string
                Message = VB6.Format(VB6.Format(garrLayout(0, I), "#0"), "@@@") & "," & VB6.Format(VB6.Format(garrLayout(1, I), "##0.0"), "@@@@@") & "," & VB6.Format(VB6.Format(garrLayout(2, I), "##0.0"), "@@@@@") & "," & VB6.Format(VB6.Format(garrLayout(3, I), "##0.00"), "@@@@@@") & "," & VB6.Format(VB6.Format(garrLayout(4, I), "##0.00"), "@@@@@@")

                ' Column 5 equal to 1 marks the row red. The selected indentation below overrides
                ' this with bold green.
                If garrLayout(5, I) = 1 Then .txtMap.SelectionColor = Color.Red Else .txtMap.SelectionColor = State.LogTextColour

                'check if this the selected index point and set font
                If I = IndentationNumber Then
                    .txtMap.SelectionFont = FontBold
                    .txtMap.SelectionColor = Color.Green
                Else
                    .txtMap.SelectionFont = FontRegular
                End If

                'add the message string to the Results Textbox
                .txtMap.SelectedText = Message & vbCr

                'move the cursor to the end of the text in the Results Textbox
                .txtMap.SelectionStart = Len(.txtMap.Text)
                .txtMap.ScrollToCaret()

            Next I

        End With

        ' The bold and regular fonts may both stay with the text box; the unused italic one is
        ' released.
        FontItalic.Dispose()

        'all done
        Exit Sub

Local_Error:

        ' Ignore (5) resumes after the failing statement, retry leaves the sub, and abort ends the
        ' program inside ProcessError.
        If ProcessError(Err.Number, Err.Description, Err.Source, "Logging activity ") = 5 Then Resume Next

    End Sub

#End Region

End Module
