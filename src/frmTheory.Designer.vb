<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTheory
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Private IsInitializing As Boolean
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
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Text3 As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents fraFilm As System.Windows.Forms.GroupBox
    Public WithEvents txtIndenterEta As System.Windows.Forms.TextBox
    Public WithEvents cmbIndenterType As System.Windows.Forms.ComboBox
    Public WithEvents txtIndenterAngle As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterModulus As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterPoissonsRatio As System.Windows.Forms.TextBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents lblIndenterAngle As System.Windows.Forms.Label
    Public WithEvents lblIndenterAngleUnits As System.Windows.Forms.Label
    Public WithEvents lblIndenterModulus As System.Windows.Forms.Label
    Public WithEvents lblIndenterPoissonsRatio As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents fraIndenter As System.Windows.Forms.GroupBox
    Public WithEvents txtSpecimenHardness As System.Windows.Forms.TextBox
    Public WithEvents txtSpecimenPoissonsRatio As System.Windows.Forms.TextBox
    Public WithEvents txtSpecimenElasticModulus As System.Windows.Forms.TextBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents lblSpecimenHardness As System.Windows.Forms.Label
    Public WithEvents lblSpecimenElasticModulus As System.Windows.Forms.Label
#End Region
End Class
