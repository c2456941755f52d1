Partial Class frmDiagnostics
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public WithEvents cmdMotion As System.Windows.Forms.Button
	Public WithEvents optDepthControl As System.Windows.Forms.RadioButton
	Public WithEvents optForceControl As System.Windows.Forms.RadioButton
	Public WithEvents fraAcquisitionControlMethod As System.Windows.Forms.GroupBox
	Public WithEvents cmdZero As System.Windows.Forms.Button
	Public WithEvents cmdZeroDepth As System.Windows.Forms.Button
	Public WithEvents cmdZeroForce As System.Windows.Forms.Button
	Public WithEvents cmdSetForce As System.Windows.Forms.Button
	Public WithEvents cmdSurfaceApproach As System.Windows.Forms.Button
	Public WithEvents cmdActuatorStop As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents txtSetForceFrom As System.Windows.Forms.TextBox
	Public WithEvents cmbFReference As System.Windows.Forms.ComboBox
	Public WithEvents txtDACVoltage7 As System.Windows.Forms.TextBox
	Public WithEvents txtDACVoltage6 As System.Windows.Forms.TextBox
	Public WithEvents txtDACVoltage5 As System.Windows.Forms.TextBox
	Public WithEvents txtDACVoltage4 As System.Windows.Forms.TextBox
	Public WithEvents cmdDACSet As System.Windows.Forms.Button
	Public WithEvents txtDACVoltage0 As System.Windows.Forms.TextBox
	Public WithEvents lblDAC7 As System.Windows.Forms.Label
	Public WithEvents lblDAC6 As System.Windows.Forms.Label
	Public WithEvents lblDAC5 As System.Windows.Forms.Label
	Public WithEvents lblDAC4 As System.Windows.Forms.Label
	Public WithEvents lblDAC0 As System.Windows.Forms.Label
	Public WithEvents lblDAC7Volts As System.Windows.Forms.Label
	Public WithEvents lblDAC6Volts As System.Windows.Forms.Label
	Public WithEvents lblDAC5Volts As System.Windows.Forms.Label
	Public WithEvents lblDAC4Volts As System.Windows.Forms.Label
	Public WithEvents lblDAC0Volts As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents lblDepthLVDTmax As System.Windows.Forms.Label
	Public WithEvents lblDepthLVDTmin As System.Windows.Forms.Label
	Public WithEvents lblDepthSensor As System.Windows.Forms.Label
	Public WithEvents lblDepthSensorCaption As System.Windows.Forms.Label
	Public WithEvents lblForceSensor As System.Windows.Forms.Label
	Public WithEvents lblForceSensorCaption As System.Windows.Forms.Label
	Public WithEvents lblDepthVolts As System.Windows.Forms.Label
	Public WithEvents lblForceVolts As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents chkRampSpeed As System.Windows.Forms.CheckBox
	Public WithEvents chkStartLine As System.Windows.Forms.CheckBox
	Public WithEvents chkCancelLine As System.Windows.Forms.CheckBox
	Public WithEvents chkAbortLine As System.Windows.Forms.CheckBox
	Public WithEvents chkCaptureLed As System.Windows.Forms.CheckBox
	Public WithEvents chkForceMode As System.Windows.Forms.CheckBox
	Public WithEvents chkDepthMode As System.Windows.Forms.CheckBox
	Public WithEvents chkCS0 As System.Windows.Forms.CheckBox
	Public WithEvents chkRampType As System.Windows.Forms.CheckBox
	Public WithEvents chkRamp As System.Windows.Forms.CheckBox
	Public WithEvents lblForceReed As System.Windows.Forms.Label
	Public WithEvents lblRampSpeed As System.Windows.Forms.Label
	Public WithEvents lblStartLine As System.Windows.Forms.Label
	Public WithEvents lblAbortLine As System.Windows.Forms.Label
	Public WithEvents lblCancelLine As System.Windows.Forms.Label
	Public WithEvents lblCaptureLED As System.Windows.Forms.Label
	Public WithEvents lblDepthReed As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents fraUMISRelays As System.Windows.Forms.GroupBox
#End Region 
End Class
