Option Strict Off
Option Explicit On
Imports ClassLibrary1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDiagnostics
Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		' This flag is set before InitializeComponent because the designer's assignments to
		' Checked, Text and SelectedIndex raise the matching changed events through the WithEvents
		' handlers while the form is still being built. Code that reads IsInitializing can tell
		' those designer-set values apart from a user's change.
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' This line is reached only if InitializeComponent returns normally. After it,
		' IsInitializing stays False for the rest of the form's life.
		IsInitializing = False
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 is Public, unlike the Friend controls, so code outside this assembly can reach it.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region

#Region "Declarations"
	''' <summary>
	''' This is True only during the constructor's InitializeComponent call. Nothing shown here sets
	''' it again.
	''' </summary>
	Private IsInitializing As Boolean

	''' <summary>
	''' VB declares an array by its upper bound, so this holds 16 entries, indexed 0 to 15. A
	''' class-level Dim is Private to this form and separate for each instance, so each open
	''' diagnostics form has its own table.
	''' </summary>
	Dim CHsignal(15) As String ' [Table] - global variable used to store CHSignal0 to CHSignal15

	''' <summary>
	''' A Graphics object is bound to the surface it was created from and holds a disposable handle.
	''' It draws only on that surface, and only while that surface exists.
	''' </summary>
	Dim dg_Surface As System.Drawing.Graphics ' field variable
	''' <summary>
	''' In VB .NET one As clause types every name in the statement, so both scale factors are
	''' Single, not just the last one.
	''' </summary>
	Dim dg_ScaleFactorX, dg_ScaleFactorY As Single ' field variable
	''' <summary>
	''' All three of these are Single for the same reason. Single carries about seven significant
	''' digits, so a value such as 12345.678 is stored only to roughly 12345.68.
	''' </summary>
	Dim dg_UpperLimit, dg_LowerLimit, dg_TimeValue As Single ' field variable
	''' <summary>
	''' Both start coordinates are Single as well.
	''' </summary>
	Dim dg_StartX, dg_StartY As Single ' field variable
#End Region
End Class
