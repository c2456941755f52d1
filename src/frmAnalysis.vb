' Declares the analysis window's controls and, on load, prepares the window before it is shown.
' Loading disables the instrument timer, fills the file list with numbered data files that share
' the test parameter file's base name, and selects the first one while IsInitializing is set. It
' then calls InitialiseFormContents, opens the analysis tab, and shows or hides the approach,
' pull-off and scratch buttons according to Test settings. Finally it restores the saved window
' position and clears the State file counter and message texts.
Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    Public WithEvents GroupBox1 As GroupBox
    Public WithEvents chkSlopeAnimate As CheckBox
    Public WithEvents cmdSlopeCalc As Button
    Public WithEvents lblSlopeResult As Label
    Public WithEvents optSubtract As RadioButton
    Public WithEvents optSmooth As RadioButton
    Public WithEvents cmdhtvsl As Button
    Public WithEvents cmdCfvsl As Button
    Public WithEvents cmdLfvsl As Button
    Public WithEvents optReCalcTipRadius As RadioButton
    Public WithEvents optCreateScript As RadioButton
    Public WithEvents cmdAreaFilePrint As Button
    Public WithEvents chkAddProfile As CheckBox
    Public WithEvents fraPlot As GroupBox
    Public WithEvents optPlot3 As RadioButton
    Public WithEvents optPlot2 As RadioButton
    Public WithEvents optPlot1 As RadioButton
    Public WithEvents optPlot0 As RadioButton
    Public WithEvents chkPlot3 As CheckBox
    Public WithEvents chkPlot2 As CheckBox
    Public WithEvents chkPlot1 As CheckBox
    Public WithEvents chkPlot0 As CheckBox
    Public WithEvents Label6 As Label
    Public WithEvents Label3 As Label
    Public WithEvents chkThermalDrift As CheckBox
    Public WithEvents optTDMax As RadioButton
    Public WithEvents optTDUnload As RadioButton
    Public WithEvents fraAreaCorrection As GroupBox
    Public WithEvents optCreateCorrected As RadioButton
    Public WithEvents GroupBox4 As GroupBox
    Public WithEvents optOPfC As RadioButton

    Private Sub frmAnalysis_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        UpdateWindowCaptions()

        Dim baseName As String
        Dim lft, tp As Integer

        InstrumentTimer("Disabled")
        IsInitializing = True

        baseName = GetBaseName(State.TestParameterFile, ".")
        ' For base name "run" the pattern is "run.0??;run.1??;…;run.9??", so a name such as
        ' run.042 matches, while run.abc does not because its extension must start with a digit.
        Dim filePattern As String = baseName & ".0??;" & baseName & ".1??;" & baseName & ".2??;" & baseName & ".3??;" & baseName & ".4??;" & baseName & ".5??;" & baseName & ".6??;" & baseName & ".7??;" & baseName & ".8??;" & baseName & ".9??"

        Try
            Me.lstFiles.Pattern = filePattern
            Me.lstFiles.Refresh()
            ' With an empty list nothing is selected.
            If Me.lstFiles.Items.Count > 0 Then Me.lstFiles.SetSelected(0, True)
            Me.lstFiles.Enabled = True
        Catch
            Dim err_text As String = "Problem encountered. Filenames are possibly too long." & vbCrLf & "Please save files using a shorter name."
            DisplayMessage(err_text, 0, "Error")
        End Try

        IsInitializing = False

        InitialiseFormContents()

        FraAnalysis.Visible = True
        fraCreep.Visible = False
        fraOther.Visible = False
        fraResults.Visible = False

        ' The button for the visible frame is disabled and the other three are enabled.
        cmdTabAnalysis.Enabled = False
        cmdTabCreep.Enabled = True
        cmdTabOther.Enabled = True
        cmdTabResults.Enabled = True

        cmdAnalysis.Enabled = True
        cmdSelectAll.Enabled = True
        txtAreaFunctionFile.Enabled = False

        If Test.AcquisitionPreContact Then
            cmdApproach.Visible = True
            cmdPullOff.Visible = True
        Else
            cmdApproach.Visible = False
            cmdPullOff.Visible = False
        End If

        If Test.ScratchEnable Then
            cmdLfvsl.Visible = True
            cmdCfvsl.Visible = True
            cmdhtvsl.Visible = True
        Else
            cmdLfvsl.Visible = False
            cmdCfvsl.Visible = False
            cmdhtvsl.Visible = False
        End If

        fraCalibration.Visible = True


        'Restore form to Left:Top position
        lft = CInt(Val(ReadRecord(Setup.WindowAnalysis, 1, ":")))
        ' Fields 1 and 2 of the colon-separated record give left and top; Val turns non-numeric
        ' text into 0.
        tp = CInt(Val(ReadRecord(Setup.WindowAnalysis, 2, ":")))

        ' Both values at zero, a left beyond the screen on either side, a negative top, or a top
        ' below 90% of screen height all cause centring; on a 1080-pixel screen, a top of 1000
        ' exceeds 972 and is centred.
        If (lft = 0 And tp = 0) Or lft < -Me.Width Or lft > Screen.PrimaryScreen.Bounds.Width Or tp > (Screen.PrimaryScreen.Bounds.Height * 0.9) Or tp < 0 Then
            ' W - W/2 - w/2 equals (W - w)/2, so an 800-wide form on a 1920 screen gets Left 560.
            Me.Left = CInt(Screen.PrimaryScreen.Bounds.Width - (Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2))
            Me.Top = CInt(Screen.PrimaryScreen.Bounds.Height - (Screen.PrimaryScreen.Bounds.Height / 2) - (Me.Height / 2))
        Else
            Me.Left = lft
            Me.Top = tp
        End If

        State.NumberOfFilesRead = 0
        State.Msg_AbortMessage = ""
        State.Msg_ErrorsNoted = ""

    End Sub

End Class
