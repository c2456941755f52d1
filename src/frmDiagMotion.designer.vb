<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDiagMotion
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents optPortM3 As System.Windows.Forms.RadioButton
	Public WithEvents chk7 As System.Windows.Forms.CheckBox
	Public WithEvents chk6 As System.Windows.Forms.CheckBox
	Public WithEvents chk5 As System.Windows.Forms.CheckBox
	Public WithEvents chk4 As System.Windows.Forms.CheckBox
	Public WithEvents chk3 As System.Windows.Forms.CheckBox
	Public WithEvents chk2 As System.Windows.Forms.CheckBox
	Public WithEvents chk1 As System.Windows.Forms.CheckBox
	Public WithEvents chk0 As System.Windows.Forms.CheckBox
	Public WithEvents lblPort4 As System.Windows.Forms.Label
	Public WithEvents lblPort2 As System.Windows.Forms.Label
	Public WithEvents lblPort1 As System.Windows.Forms.Label
	Public WithEvents lblBinaryOut4 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents lblBinaryOut2 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents lblBinaryOut1 As System.Windows.Forms.Label
	Public WithEvents lblPortB As System.Windows.Forms.Label
	Public WithEvents lblDigitalValue As System.Windows.Forms.Label
	Public WithEvents lbl7 As System.Windows.Forms.Label
	Public WithEvents lbl6 As System.Windows.Forms.Label
	Public WithEvents lbl5 As System.Windows.Forms.Label
	Public WithEvents lbl4 As System.Windows.Forms.Label
	Public WithEvents lbl3 As System.Windows.Forms.Label
	Public WithEvents lbl2 As System.Windows.Forms.Label
	Public WithEvents lbl1 As System.Windows.Forms.Label
	Public WithEvents lbl0 As System.Windows.Forms.Label
	Public WithEvents Frame11 As System.Windows.Forms.GroupBox
	Public WithEvents cmdPlot As System.Windows.Forms.Button
	Public WithEvents cmdReset As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
#End Region 
	Private IsInitializing As Boolean
End Class
