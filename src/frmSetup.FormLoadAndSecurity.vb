' Prepares the instrument setup form when it loads and keeps a security setting in step with its
' check box. The load handler calls InstrumentTimer with "Disabled", sets the caption and version
' text, fills the controls, records the program key from ValidUser, and opens on the Instrument
' panel with the other three panels hidden. The security handler writes "Admin" or "(None)" into
' Setup.SecurityLevel, but only once IsInitializing is no longer set. Errors during loading go to
' ProcessError, whose return code decides how execution resumes.
Option Strict Off
Option Explicit On
Partial Friend Class frmSetup
	Inherits System.Windows.Forms.Form
	
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label43 As System.Windows.Forms.Label
	Public WithEvents Label33 As System.Windows.Forms.Label
	Public WithEvents Label25 As System.Windows.Forms.Label
	Public WithEvents Label24 As System.Windows.Forms.Label
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents txtTempChannel As System.Windows.Forms.TextBox
	Public WithEvents txtTempCalFactor As System.Windows.Forms.TextBox
	Public WithEvents lblTempType As System.Windows.Forms.Label
	Public WithEvents lblTempChannel As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents lblLateralCompliance As System.Windows.Forms.Label
	Public WithEvents txtLateralCompliance As System.Windows.Forms.TextBox
	Public WithEvents txtSensorComparatorTimeBase As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents chkTempSensorInstalled As System.Windows.Forms.CheckBox
	Public WithEvents chkAISensorInstalled As System.Windows.Forms.CheckBox
	Public WithEvents Label49 As System.Windows.Forms.Label
	Public WithEvents txtForceCalFactorD As System.Windows.Forms.TextBox
	Public WithEvents Label42 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents txtDepthCalFactorD As System.Windows.Forms.TextBox
	Public WithEvents Label50 As System.Windows.Forms.Label
	Public WithEvents txtLateralGain As System.Windows.Forms.TextBox
	Public WithEvents Label51 As System.Windows.Forms.Label
	Public WithEvents lblScratchTesterRange As System.Windows.Forms.Label
	Public WithEvents txtLateralRangeA As System.Windows.Forms.TextBox
	''' <summary>
	''' fraUserReports holds the four report filter radio buttons and cmdUserReport; frmSetup_Load
	''' shows it only when Setup.SoftwareUserDetails equals one fixed value, so for any other value
	''' these controls stay hidden.
	''' </summary>
	Public WithEvents fraUserReports As System.Windows.Forms.GroupBox
	Public WithEvents optExpired As System.Windows.Forms.RadioButton
	Public WithEvents optAll As System.Windows.Forms.RadioButton
	Public WithEvents optUnsupported As System.Windows.Forms.RadioButton
	Public WithEvents optSupported As System.Windows.Forms.RadioButton
	Public WithEvents cmdUserReport As System.Windows.Forms.Button
	Public WithEvents chkPrinter As System.Windows.Forms.CheckBox
	Public WithEvents chkSoftwareRelativePaths As System.Windows.Forms.CheckBox
	Public WithEvents chkTareOnContact As System.Windows.Forms.CheckBox
	Public WithEvents cmbStagePosition As System.Windows.Forms.ComboBox
	Public WithEvents Label52 As System.Windows.Forms.Label
	Public WithEvents Label53 As System.Windows.Forms.Label
	Public WithEvents lblDataPoints As System.Windows.Forms.Label
	Public WithEvents txtOscillateMinFrequency As System.Windows.Forms.TextBox
	Public WithEvents lblFmax As System.Windows.Forms.Label
	
	Private Sub chkSecurity_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSecurity.CheckStateChanged
		
		' Changes raised while IsInitializing is set are ignored, so setting the box's starting
		' state does not write back into Setup.SecurityLevel.
		If (Not IsInitializing)
			If chkSecurity.Checked = True Then
				Setup.SecurityLevel = "Admin"
			Else
				Setup.SecurityLevel = "(None)"
			End If
		End If
	End Sub
	
	
	Private Sub frmSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		On Error GoTo ErrHandler
		
		InstrumentTimer("Disabled")
		lblCaption.Text = FormatCaption("Instrument Setup ", State.TestINIFile, 65)
		
		fraSoftware.Text = "Version: " & Setup.SoftwareVersion & " " & Setup.SoftwareBuildDate
		
		' Controls are filled first, before the button and panel states below are fixed.
		Call InitialiseFormContents()
		
		State.SoftwareProgramKey = ValidUser
		
		' The Instrument button is disabled because its panel is the one shown; the other three
		' stay enabled so the user can switch panels.
		cmdInstrument.Enabled = False
		cmdIO.Enabled = True
		cmdMotion.Enabled = True
		cmdOther.Enabled = True
		
		fraInstrument.Visible = True
		fraIO.Visible = False
		fraOther.Visible = False
		fraMotion.Visible = False
		
		' Setting ValidatingType makes the box's masked text be parsed as a DateTime when it is
		' validated.
		txtDefaultBatchDelay.ValidatingType = GetType(System.DateTime)
		
		If Setup.SoftwareUserDetails = "selsara_office" Then
			fraUserReports.Visible = True
		Else
			fraUserReports.Visible = False
		End If
		
		Exit Sub
		
ErrHandler: 
		' ProcessError's return value picks the recovery: 5 resumes at the statement after the one
		' that failed, and any other value runs the failing statement again.
		Select Case ProcessError(Err.Number, Err.Description, Err.Source, "setting up initial parameters")
			Case 5
				Resume Next
			Case Else
				Resume
		End Select
	End Sub
End Class
